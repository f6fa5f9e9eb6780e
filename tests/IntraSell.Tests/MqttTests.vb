''' <summary>
''' Commands pushed through the broker (mosquitto, started by tools/services.sh) to both
''' ucMqttSubscriber controls.
''' </summary>
<Collection("App")>
Public Class MqttTests
    Private ReadOnly app As AppFixture

    Public Sub New(app As AppFixture)
        Me.app = app
        Reset()
    End Sub

    Private Shared Sub Run(program As String, arguments As String)
        ' UseShellExecute False starts the tool directly from the PATH, and WaitForExit means a
        ' publish or a broker start or stop is done before the test goes on.
        Using p = Process.Start(New ProcessStartInfo(program, arguments) With {.UseShellExecute = False})
            p.WaitForExit()
        End Using
    End Sub

    Private Shared Sub Publish(topic As String, message As String)
        ' QoS 1 asks the broker for at-least-once delivery, and the quotes keep a message with
        ' spaces or semicolons as one argument.
        Run("mosquitto_pub", $"-h 127.0.0.1 -q 1 -t {topic} -m ""{message}""")
    End Sub

    ''' <summary>
    ''' Stops the broker, lets the check find the connection lost (red), starts the broker again and
    ''' lets the check reconnect (light green).
    ''' </summary>
    Private Shared Sub RestartBroker(checkConnection As Func(Of Color))
        ' -x matches only a process named exactly mosquitto; the check is polled until it reports
        ' the lost connection before the broker is started again as a daemon.
        Run("pkill", "-x mosquitto")
        WaitUntil(Function() checkConnection() = Color.Red)
        Run("mosquitto", "-d")
        WaitUntil(Function() checkConnection() = Color.LightGreen)
    End Sub

    <Fact>
    Public Sub ProgramRunsAPublishedCommandAndShowsTheConnection()
        Sql("INSERT INTO buchVorgang (Typ, Nummer, Woher, KundNr) VALUES ('AU', 1, 'WebOrder:orderid:m.xml', 1)")
        ' The first command has no table and fails, which is logged as IndexOutOfRangeException;
        ' the second sets KundNr 9. Delivery is asynchronous, so the test polls the database.
        Publish(MANDANT & "/commands/new", "TischWechseln;m.xml")
        Publish(MANDANT & "/commands/new", "TischWechseln;m.xml;9")
        WaitUntil(Function() FirstRow("SELECT KundNr FROM buchVorgang") = "9")
        Assert.Equal("TischWechseln;m.xml;9", app.Run(Function() app.Form.UcMqttSubscriber1.LabelMessage.Text))
        ' The command without a table fails and is logged, and the program goes on.
        WaitUntil(Function() File.ReadAllText("WebOrder.log").Contains("IndexOutOfRangeException"))

        ' CheckConnection and the label colour are reached through app.Run, so they run on the
        ' form's thread.
        RestartBroker(Function() app.Run(Function()
                                             app.Form.UcMqttSubscriber1.CheckConnection()
                                             Return app.Form.UcMqttSubscriber1.LabelConnected.BackColor
                                         End Function))
        ' A value of 4 after the restart shows the subscription works again once the connection is
        ' back.
        Publish(MANDANT & "/commands/new", "TischWechseln;m.xml;4")
        WaitUntil(Function() FirstRow("SELECT KundNr FROM buchVorgang") = "4")
    End Sub

    <Fact>
    Public Sub LibraryControlRaisesEachPublishedCommand()
        ' A concurrent queue is used because WaitUntil reads it from the test thread while the
        ' event handler adds to it.
        Dim received As New Concurrent.ConcurrentQueue(Of String)
        Dim subscriber = app.Run(Function()
                                     Dim window As New Form
                                     Dim control As New IntraSell_MQTT.ucMqttSubscriber
                                     AddHandler control.NewCommandDetected, AddressOf received.Enqueue
                                     window.Controls.Add(control)
                                     window.Show()
                                     ' The third argument is the topic the test publishes to
                                     ' below.
                                     control.Konfiguriere("IntraSellTests", MANDANT, MANDANT & "/library")
                                     control.Connect()
                                     Return control
                                 End Function)
        Try
            ' The label is expected to be green as soon as Connect returns.
            Assert.Equal(Color.LightGreen, app.Run(Function() subscriber.LabelConnected.BackColor))
            Publish(MANDANT & "/library", "Hallo")
            WaitUntil(Function() received.Contains("Hallo"))

            RestartBroker(Function() app.Run(Function()
                                                 subscriber.CheckConnection()
                                                 Return subscriber.LabelConnected.BackColor
                                             End Function))
            Publish(MANDANT & "/library", "Wieder da")
            WaitUntil(Function() received.Contains("Wieder da"))
        Finally
            ' Closing the form from its own thread also removes the control, so it leaves no
            ' connection behind for later tests.
            app.Run(Sub() subscriber.FindForm().Close())
        End Try
    End Sub
End Class
