Imports System.Text
Imports System.Threading
Imports IntraSell_DLL
Imports uPLibrary.Networking.M2Mqtt
Imports uPLibrary.Networking.M2Mqtt.Messages
''' <summary>
''' User-Control zum Abholen von Daten
''' </summary>
Public Class ucMqttSubscriber
    ''' <summary>
    ''' The app name, mandant and topic are set only by Konfiguriere and read later by Connect and
    ''' by the resubscribe in CheckConnection.
    ''' </summary>
    Private Property _AppName As String
    Private Property _Mandant As String
    Private Property _Topic As String
    Public Event NewCommandDetected(command As String)

    ''' <summary>
    ''' Stays Nothing until CreateClient succeeds; StatusZeigen shows gray in that state.
    ''' </summary>
    Private client As MqttClient

    Public Sub New()
        Try
            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.

        Catch ex As Exception
            Call HandleAppError(ex, Nothing, True)
        End Try
    End Sub

    ''' <summary>
    ''' Konfiguriere must run before any connection attempt. Enabling the timer starts the periodic
    ''' checks, and the first tick finds client Nothing and calls Connect with these values.
    ''' </summary>
    Sub Konfiguriere(ByVal appname As String, ByVal mandant As String, ByVal topic As String)
        _AppName = appname
        _Mandant = mandant
        _Topic = topic

        TimerCheckConnection.Enabled = True
    End Sub

    ''' <summary>
    ''' Verbinde mit Datensammler-Kanal
    ''' </summary>
    Public Sub Connect()
        Try
            WriteLog("MQTT Connect mandant " & _Mandant)
            ' If this returns Nothing, client stays Nothing and the next timer tick tries Connect
            ' again.
            client = CreateClient(_AppName, _Mandant, _Topic)

            If client IsNot Nothing Then
                ' Handlers are attached only when a new client object is created; reconnecting in
                ' CheckConnection keeps the same object, so the handlers stay attached.
                AddHandler client.MqttMsgPublishReceived, AddressOf GotNewCommand
                AddHandler client.ConnectionClosed, AddressOf ConnectionClosed
            End If
        Catch ex As Exception
            Call HandleAppError(ex, Nothing, True)
        Finally
            ' Runs even after a failure, so the label always shows the current state.
            Call StatusZeigen()


        End Try
    End Sub

    ''' <summary>
    ''' wird aufgerufen, wenn die Verbindung abbricht
    ''' </summary>
    Private Sub ConnectionClosed(sender As Object, e As EventArgs)
        Try
            Call StatusZeigen()
        Catch ex As Exception
            Call HandleAppError(ex, Nothing, True)
        End Try
    End Sub

    ''' <summary>
    ''' wird regelmäßig geprüft, ob die Verbindung zum MQTT-Broker abgebrochen ist
    ''' </summary>
    Public Sub CheckConnection()
        Try
            If client Is Nothing Then
                Call Connect()
            ElseIf Not client.IsConnected Then
                ' Reconnects the existing object under its original client ID.
                client.Connect(client.ClientId)
                ' The new connection starts a clean session, so the topic is subscribed again.
                If client.IsConnected Then client.Subscribe(New String() {_Topic}, New Byte() {MqttMsgBase.QOS_LEVEL_AT_LEAST_ONCE})
            End If
        Catch ex As Exception
            Call HandleAppError(ex, Nothing, True)
        Finally
            Call StatusZeigen()
        End Try
    End Sub

    ''' <summary>
    ''' zeigt den aktuellen Connection-Status
    ''' </summary>
    Sub StatusZeigen()
        ' Invoke runs the colour change on the UI thread. It is needed because StatusZeigen is
        ' called from the timer's worker thread and from the client's ConnectionClosed event.
        Me.Invoke(New MethodInvoker(Sub()
                                        If client Is Nothing Then
                                            LabelConnected.BackColor = Color.Gray
                                        ElseIf client.IsConnected Then
                                            LabelConnected.BackColor = Color.LightGreen
                                        Else
                                            LabelConnected.BackColor = Color.Red
                                        End If
                                    End Sub))
    End Sub

    Private Sub GotNewCommand(sender As Object, msg As MqttMsgPublishEventArgs)
        Try
            ' The payload is taken as UTF-8 text.
            Dim command As String = Encoding.UTF8.GetString(msg.Message, 0, msg.Message.Length)
            Me.Invoke(New MethodInvoker(Sub()
                                            LabelMessage.Text = command
                                            BackColor = Color.Green
                                        End Sub))

            ' The event is raised on a new thread, so NewCommandDetected handlers run off the UI
            ' thread and must marshal any UI work themselves.
            Dim myThread As New Thread(Sub() RaiseEvent NewCommandDetected(command))
            myThread.Start()
        Catch ex As Exception
            Call HandleAppError(ex, Nothing, True)
        End Try
    End Sub

    Private Sub TimerCheckConnection_Tick(sender As Object, e As EventArgs) Handles TimerCheckConnection.Tick
        Try
            ' The check runs on its own thread so that a blocking connect does not freeze the UI.
            Dim myThread As New Thread(Sub() CheckConnection())
            myThread.Start()
        Catch ex As Exception
            Call HandleAppError(ex, Nothing, True)
        End Try
    End Sub
End Class
