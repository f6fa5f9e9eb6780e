Imports IntraSell_Net_Base

''' <summary>
''' The tab Einstellungen and the window: fields, Live/Test, Aktiv, close button, Log tab.
''' </summary>
<Collection("App")>
Public Class SettingsTests
    ''' <summary>
    ''' The one window shared by every test class in the "App" collection, running on its own UI
    ''' thread; each read or change of a control goes through app.Run so it executes on that thread.
    ''' </summary>
    Private ReadOnly app As AppFixture

    Public Sub New(app As AppFixture)
        Me.app = app
        ' xUnit builds a new instance for each test, so this Reset runs before every test, while
        ' the window itself stays open across tests.
        Reset()
    End Sub

    <Fact>
    Public Sub FieldLeftAfterTypingIsStoredAndShownAgain()
        app.Run(Sub()
                    app.Form.TextBoxLieferPLZ.Text = "1010"
                    ' Typing alone stores nothing; the value is saved only when Validated fires,
                    ' here raised through reflection as leaving the field would.
                    Raise(app.Form.TextBoxLieferPLZ, "OnValidated")
                    app.Form.TextBoxLieferPLZ.Text = ""
                    ' The box is cleared before LadeDaten, so seeing "1010" again proves it was
                    ' reloaded from the stored variable and not left in the control.
                    app.Form.LadeDaten()
                End Sub)
        Assert.Equal("1010", VarValue("WEBORDER_LIEFERPLZ"))
        Assert.Equal("1010", app.Run(Function() app.Form.TextBoxLieferPLZ.Text))
        Assert.Equal("Einstellung gespeichert. Bitte Upload durchführen!", app.Run(Function() app.Form.LabelMessages.Text))
    End Sub

    <Fact>
    Public Sub LiefergebuehrCreatesThenUpdatesArticle1AndGutscheinCreatesArticle2()
        ' Reset emptied grartikel, so the first pass with 3 must create article 1 and the second
        ' pass with 4 must update it; Single() fails if a second row with ArtNr 1 appears.
        For Each preis In {"3", "4"}
            app.Run(Sub()
                        app.Form.TextBoxLiefergebühr.Text = preis
                        Raise(app.Form.TextBoxLiefergebühr, "OnValidated")
                    End Sub)
            Dim artikel = Query("SELECT a.Bezeichnung, a.PreisATS, k.Name FROM grartikel a JOIN grartikel_kategorien k ON k.Nummer = a.ArtKatNr WHERE a.ArtNr = 1")
            ' ItemArray follows the SELECT order: the name, the price compared as Decimal
            ' (CDec("3") is 3D) and the category name found through ArtKatNr.
            Assert.Equal({"Zustellgebühr", CDec(preis), "Gebühren"}, artikel.Rows.Cast(Of DataRow).Single().ItemArray)
        Next
        Assert.Equal("4", VarValue("WEBORDER_LIEFERGEBUEHR"))

        app.Run(Sub()
                    app.Form.TextBoxGutscheinCODE.Text = "SOMMER"
                    Raise(app.Form.TextBoxGutscheinCODE, "OnValidated")
                End Sub)
        Assert.Equal("SOMMER", VarValue("WEBORDER_GUTSCHEIN_CODE"))
        Assert.Equal("Gutschein", FirstRow("SELECT Bezeichnung FROM grartikel WHERE ArtNr = 2"))
    End Sub

    <Fact>
    Public Sub TestAndLiveSwitchBaseUrlUrlBoxAndColours()
        app.Run(Sub() Raise(app.Form.ButtonLive, "OnClick"))
        Assert.Equal(ModuleLinks.BASE_URL_PRODUCTION, VarValue("WEBORDER_BASEURL"))
        ' The URL box shows the live address ending in the mandant T1 that Reset set.
        Assert.Equal("http://shop.example/T1/", app.Run(Function() app.Form.TextBoxWebOrderURL.Text))
        Assert.Equal({Color.Green, Color.LightGray}, app.Run(Function() {app.Form.ButtonLive.BackColor, app.Form.ButtonTest.BackColor}))
        ' Live also checks the MQTT connection and polls commands; the poll switches the command timer back on.
        WaitUntil(Function() app.Run(Function() app.Form.TimerCommands.Enabled))
        ' The timer is switched off again so it does not keep firing during later tests on the
        ' same window.
        app.Run(Sub() app.Form.TimerCommands.Enabled = False)

        app.Run(Sub() Raise(app.Form.ButtonTest, "OnClick"))
        Assert.Equal(ModuleLinks.BASE_URL_TEST, VarValue("WEBORDER_BASEURL"))
        Assert.Equal("http://localhost:50579/T1/", app.Run(Function() app.Form.TextBoxWebOrderURL.Text))
        Assert.Equal({Color.LightGray, Color.Green}, app.Run(Function() {app.Form.ButtonLive.BackColor, app.Form.ButtonTest.BackColor}))
    End Sub

    <Fact>
    Public Sub AktivReachesVarsSettingsFileAndOrderTimerAndUploads()
        app.Run(Sub()
                    app.Form.CheckBoxSystemOffen.Checked = False
                    ' With AutoCheck, CheckBox.OnClick toggles the check state, so unchecking
                    ' first and then clicking leaves the box checked, as a real click on an empty
                    ' box would.
                    Raise(app.Form.CheckBoxSystemOffen, "OnClick")
                End Sub)
        Assert.True(app.Run(Function() app.Form.CheckBoxAktiv.Checked AndAlso app.Form.TimerDownloadOrders.Enabled))
        ' Aktiv is written to three places: the ofvars entries WEBORDER_AKTIV and "Web
        ' Order_autostart", and the settings file read back through ClassSettings.
        Assert.Equal({"True", "True", "True"}, {VarValue("WEBORDER_AKTIV"), VarValue("Web Order_autostart"), New ClassSettings().Read("WEBORDER_AKTIV")})
        ' Switching on also uploads, so catalog.xml appears in the mandant's folder.
        Assert.Contains("<WebOrderData>", StandInText("catalog.xml"))

        ' CheckBoxAktiv is checked at this point, so the toggling click turns it off.
        app.Run(Sub() Raise(app.Form.CheckBoxAktiv, "OnClick"))
        Assert.False(app.Run(Function() app.Form.CheckBoxAktiv.Checked OrElse app.Form.TimerDownloadOrders.Enabled))
        Assert.Equal({"False", "False"}, {VarValue("WEBORDER_AKTIV"), New ClassSettings().Read("WEBORDER_AKTIV")})
    End Sub

    <Fact>
    Public Sub CloseButtonMinimisesTheWindow()
        ' ButtonSchliessen is a non-public instance property of AbstractForm, so it is read by
        ' reflection from the form object.
        Dim button = GetType(AbstractForm).GetProperty("ButtonSchliessen", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(app.Form)
        app.Run(Sub() Raise(button, "OnClick"))
        WaitUntil(Function() app.Run(Function() app.Form.WindowState) = FormWindowState.Minimized, 5)
        ' The window is restored so the following tests work on a normal window.
        app.Run(Sub() app.Form.WindowState = FormWindowState.Normal)
    End Sub

    <Fact>
    Public Sub LogLinesReachTheLogTabWhichIsTrimmedNearTenThousandCharacters()
        ' WriteLog runs on a thread other than the UI thread, so reaching txtLog requires it to
        ' pass the line over to the window's thread.
        Dim worker As New Threading.Thread(Sub() WriteLog("Zeile aus einem anderen Thread"))
        worker.Start()
        worker.Join()
        Assert.Contains("Zeile aus einem anderen Thread", app.Run(Function() app.Form.txtLog.Text))
        ' The relative path resolves against the working folder that Reset made current.
        Assert.Contains("Zeile aus einem anderen Thread", File.ReadAllText("WebOrder.log"))

        Dim line = New String("y"c, 200)
        Dim text = app.Run(Function()
                               ' 10500 plus the 200-character line gives 10700 characters; PushLog
                               ' trims to 10000 and keeps the end, so the new line stays last.
                               app.Form.txtLog.Text = New String("x"c, 10500)
                               app.Form.PushLog(line)
                               Return app.Form.txtLog.Text
                           End Function)
        Assert.Equal(10000, text.Length)
        Assert.EndsWith(line, text)
    End Sub

    <Fact>
    Public Sub LinksJoinBaseUrlMandantAndKey()
        ' With key K, the test base URL and mandant T1 from Reset, the plain address gets
        ' reload=true unless False is passed, and the other pages add mandant and key.
        SetVarValue("WEBORDER_KEY", "K")
        Assert.Equal("http://localhost:50579/T1/?reload=true", ModuleLinks.GetWebOrderAdresse())
        Assert.Equal("http://localhost:50579/T1/", ModuleLinks.GetWebOrderAdresse(False))
        Assert.Equal("http://localhost:50579/BO/Login.aspx?mandant=T1&key=K&reload=true", ModuleLinks.GetWebOrderAdresseKellner())
        Assert.Equal("http://localhost:50579/Marketing/GutscheinDrucken.aspx?mandant=T1&key=K&reload=true", ModuleLinks.GetWebOrderAdresseGutscheinDrucken())
        Assert.Equal("http://localhost:50579/Marketing/DigitaleSpeisekarte.aspx?mandant=T1&key=K&reload=true", ModuleLinks.GetWebOrderAdresseDigitaleSpeisekarte())
    End Sub
End Class
