' User control that listens on "<mandant>/commands/new" and raises NewCommandDetected with each
' message's text. Connect must run before CheckConnection, because both use the client and topic
' that Connect sets. Messages arrive on the MQTT library's thread. Label updates go through
' Invoke, and the event is raised on a new thread.
Imports System.Text

Imports uPLibrary.Networking.M2Mqtt
Imports uPLibrary.Networking.M2Mqtt.Messages

Imports IntraSell_DLL.FunctionsVars
Imports IntraSell_DLL.ModuleLog
Imports IntraSell_DLL.ModuleMessages

Namespace IntraSell_Net_Web_Data
Public Class ucMqttSubscriber
    ''' <summary>
    ''' Raised on a new background thread for each message, never on the UI thread. Handlers that
    ''' touch controls must marshal themselves.
    ''' </summary>
    Public Event NewCommandDetected(command As String)
    Dim client As MqttClient
    Dim topic As String

    Public Sub New()
        Try
            InitializeComponent()
        Catch ex As Exception
            HandleAppError(ex)
        End Try
    End Sub

    Public Sub Connect()
        Try
            Dim mandant As String = VarValue("WEBORDER_MANDANT")
            WriteLog("MQTT Connect mandant " & mandant)
            ' For example, mandant "M1" gives "M1/commands/new".
            topic = mandant & "/commands/new"
            client = CreateClient(mandant, topic)
            ' Each call replaces client, so CheckConnection and later messages use the most recent
            ' client.
            AddHandler client.MqttMsgPublishReceived, AddressOf GotNewCommand
        Catch ex As Exception
            HandleAppError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reconnects with the same client ID and subscribes the topic again (the new connection starts
    ''' a clean session), then sets the indicator: light green when connected, red otherwise. Invoke
    ''' lets this be called from any thread.
    ''' </summary>
    Public Sub CheckConnection()
        Try
            If Not client.IsConnected Then
                ' Reuses the ClientId that CreateClient generated.
                client.Connect(client.ClientId)
                If client.IsConnected Then client.Subscribe(New String() {topic}, New Byte() {MqttMsgBase.QOS_LEVEL_EXACTLY_ONCE})
            End If
            Me.Invoke(Sub()
                          If client.IsConnected Then
                              LabelConnected.BackColor = Color.LightGreen
                          Else
                              LabelConnected.BackColor = Color.Red
                          End If
                      End Sub)
        Catch ex As Exception
            HandleAppError(ex)
        End Try
    End Sub

    Private Sub GotNewCommand(sender As Object, msg As MqttMsgPublishEventArgs)
        Try
            ' The whole payload is decoded as UTF-8 text.
            Dim command = Encoding.UTF8.GetString(msg.Message, 0, msg.Message.Length)
            Me.Invoke(Sub()
                          LabelMessage.Text = command
                          ' Sets the control's own background, which nothing here resets.
                          BackColor = Color.Green
                      End Sub)
            ' Invoke above waits for the UI update. The handlers then run on a separate thread, so
            ' they do not block the MQTT receive thread.
            Dim t As Threading.Thread = New Threading.Thread(Sub() RaiseEvent NewCommandDetected(command))
            t.Start()
        Catch ex As Exception
            HandleAppError(ex)
        End Try
    End Sub

    Private Sub LabelConnected_Click(sender As Object, e As EventArgs) Handles LabelConnected.Click

    End Sub

End Class
End Namespace
