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

    Private Shared Sub Publish(topic As String, message As String)
        Using publisher = Process.Start(New ProcessStartInfo("mosquitto_pub", $"-h 127.0.0.1 -q 1 -t {topic} -m ""{message}""") With {.UseShellExecute = False})
            publisher.WaitForExit()
        End Using
    End Sub

    <Fact>
    Public Sub ProgramRunsAPublishedCommandAndShowsTheConnection()
        Sql("INSERT INTO buchVorgang (Typ, Nummer, Woher, KundNr) VALUES ('AU', 1, 'WebOrder:orderid:m.xml', 1)")
        Publish(MANDANT & "/commands/new", "TischWechseln;m.xml;9")
        WaitUntil(Function() FirstRow("SELECT KundNr FROM buchVorgang") = "9")
        Assert.Equal("TischWechseln;m.xml;9", app.Run(Function() app.Form.UcMqttSubscriber1.LabelMessage.Text))

        app.Run(Sub() app.Form.UcMqttSubscriber1.CheckConnection())
        Assert.Equal(Color.LightGreen, app.Run(Function() app.Form.UcMqttSubscriber1.LabelConnected.BackColor))
    End Sub

    <Fact>
    Public Sub LibraryControlRaisesEachPublishedCommand()
        Dim received As New Concurrent.ConcurrentQueue(Of String)
        Dim subscriber = app.Run(Function()
                                     Dim window As New Form
                                     Dim control As New IntraSell_MQTT.ucMqttSubscriber
                                     AddHandler control.NewCommandDetected, AddressOf received.Enqueue
                                     window.Controls.Add(control)
                                     window.Show()
                                     control.Konfiguriere("IntraSellTests", MANDANT, MANDANT & "/library")
                                     control.Connect()
                                     Return control
                                 End Function)
        Try
            Assert.Equal(Color.LightGreen, app.Run(Function() subscriber.LabelConnected.BackColor))
            Publish(MANDANT & "/library", "Hallo")
            WaitUntil(Function() received.Contains("Hallo"))
        Finally
            app.Run(Sub() subscriber.FindForm().Close())
        End Try
    End Sub
End Class
