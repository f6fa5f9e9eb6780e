''' <summary>
''' Base of the program's windows: a close button at the bottom right that raises Verlassen, and
''' a binding navigator at the top for windows that page through data.
''' </summary>
Public Class AbstractForm
    Inherits Form

    Protected WithEvents ButtonSchliessen As New Button
    Protected ParentBindingNavigator As New BindingNavigator(True)

    Public Event Verlassen()

    Public Sub New()
        ButtonSchliessen.Text = "Schließen"
        ButtonSchliessen.Size = New Size(120, 40)
        ButtonSchliessen.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Controls.Add(ButtonSchliessen)
        Controls.Add(ParentBindingNavigator)
    End Sub

    ''' <summary>
    ''' The close button goes to the bottom right, above a status bar, whatever size the window has.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        ButtonSchliessen.Location = New Point(ClientSize.Width - ButtonSchliessen.Width - 10, ClientSize.Height - ButtonSchliessen.Height - 30)
        ButtonSchliessen.BringToFront()
        MyBase.OnLoad(e)
    End Sub

    Private Sub ButtonSchliessen_Click(sender As Object, e As EventArgs) Handles ButtonSchliessen.Click
        RaiseEvent Verlassen()
    End Sub
End Class
