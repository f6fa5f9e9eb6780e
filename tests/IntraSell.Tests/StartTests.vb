''' <summary>
''' Checks the window right after it loads: the message label and title, a WEBORDER_KEY in GUID form
''' that VarValue_Default leaves unchanged when given another default, and the mandant T1 shown.
''' </summary>
<Collection("App")>
Public Class StartTests
    Private ReadOnly app As AppFixture

    Public Sub New(app As AppFixture)
        Me.app = app
    End Sub

    <Fact>
    Public Sub FormLoadsWithoutErrorAndCreatesTheKeyOnce()
        Assert.Equal("Nachrichten", app.Run(Function() app.Form.LabelMessages.Text))
        Assert.Equal("Datenaustausch für WebOrder Vers. 2024.08.21", app.Run(Function() app.Form.Text))
        Dim key = VarValue("WEBORDER_KEY")
        Assert.True(Guid.TryParse(key, Nothing))
        Assert.Equal(key, VarValue_Default("WEBORDER_KEY", "other"))
        Assert.Equal(MANDANT, app.Run(Function() app.Form.TextBoxMandant.Text))
    End Sub
End Class
