' A test form for a WebSocket connection to the server named by WEBORDER_BASEURL. On load, a
' background thread connects and keeps receiving text, and the send button pushes the first text
' box over the same socket. A timer shows the socket state and the latest message. The listener
' and the timer share only the client and the lastMessage field, and the receive loop never
' touches controls, so the timer is what brings received text onto the form.
Imports System.Net.WebSockets
Imports System.Text
Imports System.Threading
Imports IntraSell_DLL

Namespace IntraSell_Net_Web_Data
Public Class FormWebSocketTest
    Private client As New ClientWebSocket()
    Private lastMessage As String = ""

    Private Sub FormWebSocketTest_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Dim oThread As New Threading.Thread(AddressOf Listener)
            oThread.Start()
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    Private Sub ProcessMessage(msg As String)
        ' Only the most recent message is kept; each receive overwrites the previous one before
        ' the timer may have shown it.
        lastMessage = msg
    End Sub

    Private Async Sub ButtonSend_Click(sender As Object, e As EventArgs) Handles ButtonSend.Click
        Try

            Dim buffer = New ArraySegment(Of Byte)(Encoding.UTF8.GetBytes(TextBox1.Text))
            ' Sent as one complete text frame; before the listener has connected, the socket is
            ' not open, so the send throws and the exception is logged.
            Await client.SendAsync(buffer, WebSocketMessageType.Text, True, CancellationToken.None)

        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Try
            LabelStatus.Text = client.State.ToString
            TextBox2.Text = lastMessage
        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

    Private Async Sub Listener()
        Try

            ' Möglichkeit um sich über WebSockets mit dem Cloud Betrieb zu unterhalten
            Dim baseUrl = FunctionsVars.VarValue_Default("WEBORDER_BASEURL", ModuleLinks.BASE_URL_PRODUCTION).Replace("http://", "ws://")
            Dim mandant = FunctionsVars.VarValue("WEBORDER_MANDANT")
            Dim connectUrl As String = baseUrl & "WebSocket/echo.ashx?mandant=" & mandant

            WriteLog("Try connect to WS " & connectUrl)

            Await client.ConnectAsync(New Uri(connectUrl), CancellationToken.None)

            ' After the server sends a close frame the state leaves Open, so the loop stops after
            ' that receive.
            While client.State = WebSocketState.Open
                ' An upper bound of 1024 gives 1025 bytes, so a longer message arrives over
                ' several receives and each piece replaces lastMessage.
                Dim buffer As Byte() = New Byte(1024) {}
                Dim segment = New ArraySegment(Of Byte)(buffer)

                Dim result As WebSocketReceiveResult = Await client.ReceiveAsync(segment, CancellationToken.None)

                Dim msg As String = Encoding.UTF8.GetString(buffer, 0, result.Count)

                Debug.Print("Got " & msg)
                ProcessMessage(msg)
            End While

        Catch ex As Exception
            WriteLog(ex)
        End Try
    End Sub

End Class
End Namespace
