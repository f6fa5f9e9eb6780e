''' <summary>
''' Selecting the Sockets tab makes the embedded FormWebSocketTest2 connect. The test waits for
''' status Open, sends a text with ButtonSend, and then waits until the same text returns in
''' TextBox2, allowing up to 20 seconds for each wait.
''' </summary>
<Collection("App")>
Public Class SocketTests
    Private ReadOnly app As AppFixture

    Public Sub New(app As AppFixture)
        Me.app = app
    End Sub

    <Fact>
    Public Sub SocketsTabConnectsAndShowsTheEchoOfASentText()
        Dim sockets = app.Form.FormWebSocketTest2
        app.Run(Sub() app.Form.TabControlWebOrder.SelectedTab = app.Form.TabPageSockets)
        WaitUntil(Function() app.Run(Function() sockets.LabelStatus.Text) = "Open")
        app.Run(Sub()
                    sockets.TextBox1.Text = "Hallo Küche"
                    Raise(sockets.ButtonSend, "OnClick")
                End Sub)
        WaitUntil(Function() app.Run(Function() sockets.TextBox2.Text) = "Hallo Küche")
    End Sub
End Class
