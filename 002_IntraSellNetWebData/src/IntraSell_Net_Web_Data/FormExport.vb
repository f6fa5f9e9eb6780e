' Runs a Windows Forms screen that connects the local IntraSell data to the web order service. It
' exports the catalog and layout files and uploads them through the SOAP client. It keeps the shop
' settings in FunctionsVars and in settings, and pulls orders and commands back in. Each timer
' tick disables its own timer, runs OrderProcessor or CommandProcessor on a new thread, and the
' thread raises a Done event whose handler turns the timer back on, so runs of one import never
' overlap. Commands also arrive through the MQTT subscriber, and the shared MSG, CommandsCnt and
' ListPopUps members carry state that the tick handlers display.
Imports System.Threading
Imports IntraSell_DLL
Imports IntraSell_Net_Base
Imports IntraSell_Net_Web_Data.ServiceWebOrders

Namespace IntraSell_Net_Web_Data
Public Class FormExport

    ''' <summary>
    ''' Initialised in FormExport_Load and used here only to read the Zustellzeit property. If Init
    ''' fails, those reads throw and CheckAndShowVorgang swallows the error.
    ''' </summary>
    Private isell As New IntraSellDB
    Private settings As New ClassSettings
    Private ImportAuftragListener As ImportAuftragListener
    Private orderProcessor As New OrderProcessor
    Private commandProcessor As New CommandProcessor

    Friend Shared MSG As String ' Verwendet für Ausgabe in anderen Ticket Threads und Ausgabe im Haupt Thread
    ''' <summary>
    ''' Cached copy filled by LadeDaten. Import threads and OrderFuerFileNotFound use this cache,
    ''' while the upload methods read WEBORDER_MANDANT afresh, so a new mandant reaches the imports
    ''' only after LadeDaten runs again.
    ''' </summary>
    Private WEBORDER_MANDANT As String
    ''' <summary>
    ''' Shared so code outside the form can update it; TimerCommands_Tick only displays it.
    ''' </summary>
    Friend Shared CommandsCnt As Integer

    ''' <summary>
    ''' Called on every TimerUI tick and handles at most one queued entry per call, oldest first, so
    ''' a burst of orders shows its popups one tick apart. The timestamp label is set first and
    ''' turns red with the message if anything below fails.
    ''' </summary>
    Public Sub CheckAndShowVorgang()
        Try
            LabelLastUIUpdate.Text = "UI Update um " & Now()
            LabelLastUIUpdate.ForeColor = Color.Green

            If ListPopUps.Count > 0 Then
                Dim vorgang = ListPopUps(0)
                Dim typ As String = "WebOrder"

                Dim bild As Image = PictureBoxLogo.Image
                Dim zustellzeit As String = "" ' ABC 21:32 Uhr
                ' The Zustellzeit lookup is optional: any failure leaves it empty, and the popup
                ' then shows only the transport method.
                Try
                    zustellzeit = isell.vorgang.GetVorgangEigenschaft(vorgang.Typ, vorgang.Nummer, "Zustellzeit")
                Catch ex As Exception
                End Try

                ' Entries with TransportMethode "Kellner" get no popup but are still removed
                ' below, so they do not block the queue. Since a popup is shown only when noModal
                ' is True, ShowPopUp2 always receives True here.
                Dim noModal = Not (vorgang.TransportMethode = "Kellner")
                If noModal Then
                    Dim popup As New PopUp
                    popup.ShowPopUp2(typ, vorgang.Woher, vorgang.Typ, vorgang.Nummer, $"{vorgang.TransportMethode} {zustellzeit}", bild, noModal)
                End If
                ' Removal comes after the popup, so if ShowPopUp2 throws, the entry stays at index
                ' 0 and is tried again on the next tick.
                ListPopUps.RemoveAt(0)

            End If

        Catch ex As Exception
            IntraSell_Net_Base.ModuleLog.Log("CheckAndShowVorgang Error " & ex.Message)
            LabelLastUIUpdate.Text = ex.Message
            LabelLastUIUpdate.ForeColor = Color.Red
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Order matters. The log handler is hooked first so later steps appear in txtLog, LadeDaten
    ''' sets the mandant and timer state, and both event handlers are attached before the MQTT
    ''' subscriber connects. A failure after the database step skips the rest and is shown in
    ''' LabelMessages.
    ''' </summary>
    Private Sub FormExport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            IntraSell_DLL.ModuleLog.Init("WebOrder.log")
            AddHandler IntraSell_DLL.ModuleLog.LogEvent, AddressOf PushLog

            Log("FormExport_Load START")

            ParentBindingNavigator.Visible = False

            Try
                ' A failed database init is swallowed so the form still loads; later reads through
                ' isell then fail on their own.
                isell.Init(settings.Read("intrasell_daten_2_ConnectionString"))
            Catch ex As Exception

            End Try

            LadeDaten()

            ImportAuftragListener = New ImportAuftragListener
            ImportAuftragListener.Init()

            ' Called with a fresh GUID as the default for WEBORDER_KEY; its return value is not
            ' used.
            FunctionsVars.VarValue_Default("WEBORDER_KEY", Guid.NewGuid.ToString)
            AddListenersForDoneThreads()
            AddHandler commandProcessor.OrderFuerFileNotFound, AddressOf OrderFuerFileNotFound
            AddHandler UcMqttSubscriber1.NewCommandDetected, AddressOf NewCommandDetected
            UcMqttSubscriber1.Connect()

        Catch ex As Exception
            Log("FormExport_Load Error " & ex.Message)

            LabelMessages.Text = ex.Message
            LabelMessages.ForeColor = Color.Red
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Runs on whichever thread the subscriber raises NewCommandDetected on. Errors are reported
    ''' through HandleAppError instead of reaching the subscriber.
    ''' </summary>
    Private Sub NewCommandDetected(command As String)
        Try
            commandProcessor.ExecuteCommand(command)
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a full order import for the cached mandant, synchronously on the thread that raised the
    ''' event.
    ''' </summary>
    Private Sub OrderFuerFileNotFound(filename As String)
        orderProcessor.OrdersImport(WEBORDER_MANDANT)
    End Sub

    ''' <summary>
    ''' Copies stored settings into the controls and sets the run state of both timers. It runs at
    ''' load, after every base URL change, and from the Live and Test buttons.
    ''' </summary>
    Public Sub LadeDaten()
        WEBORDER_MANDANT = FunctionsVars.VarValue("WEBORDER_MANDANT")
        If FunctionsVars.ExistsVarValue("WEBORDER_LOGO_FILENAME") Then
            PictureBoxLogo.ImageLocation = FunctionsVars.VarValue("WEBORDER_LOGO_FILENAME")
        End If
        If FunctionsVars.ExistsVarValue("WEBORDER_BACKGROUND_FILENAME") Then
            PictureBoxHintergrund.ImageLocation = FunctionsVars.VarValue("WEBORDER_BACKGROUND_FILENAME")
        End If
        Try
            ' The settings file is the first source for the active flag; reading it three times
            ' keeps the check box and both timers in step.
            CheckBoxAktiv.Checked = settings.ReadBoolean("WEBORDER_AKTIV")
            TimerDownloadOrders.Enabled = settings.ReadBoolean("WEBORDER_AKTIV")
            TimerCommands.Enabled = settings.ReadBoolean("WEBORDER_AKTIV")
        Catch ex As Exception
            Log(ex)

            ' Fallback when reading the setting throws: the FunctionsVars string (default "false")
            ' is converted to Boolean implicitly, so "true" and "false" work, while any other text
            ' throws out of LadeDaten.
            CheckBoxAktiv.Checked = FunctionsVars.VarValue_Default("WEBORDER_AKTIV", "false")
            TimerDownloadOrders.Enabled = FunctionsVars.VarValue_Default("WEBORDER_AKTIV", "false")
            TimerCommands.Enabled = FunctionsVars.VarValue_Default("WEBORDER_AKTIV", "false")
        End Try
        CheckBoxSystemOffen.Checked = CheckBoxAktiv.Checked

        ' The mandant falls back to the Firma variable and then to the literal "Firma".
        TextBoxMandant.Text = FunctionsVars.VarValue_Default("WEBORDER_MANDANT", FunctionsVars.VarValue_Default("Firma", "Firma"))
        TextBoxEmail.Text = FunctionsVars.VarValue_Default("Firma_Email", "office@...")

        TextBoxBaseURL.Text = FunctionsVars.VarValue_Default("WEBORDER_BASEURL", BASE_URL_PRODUCTION)

        If FunctionsVars.ExistsVarValue("WEBORDER_PAYPAL_APPID") Then
            TextBoxPAYPAL_APP_ID.Text = FunctionsVars.VarValue("WEBORDER_PAYPAL_APPID")
        End If
        If FunctionsVars.ExistsVarValue("WEBORDER_LIEFERPLZ") Then
            TextBoxLieferPLZ.Text = FunctionsVars.VarValue("WEBORDER_LIEFERPLZ")
        End If
        If FunctionsVars.ExistsVarValue("WEBORDER_LIEFERGEBUEHR") Then
            TextBoxLiefergebühr.Text = FunctionsVars.VarValue("WEBORDER_LIEFERGEBUEHR")
        End If
        If FunctionsVars.ExistsVarValue("WEBORDER_GUTSCHEIN_CODE") Then
            TextBoxGutscheinCODE.Text = FunctionsVars.VarValue("WEBORDER_GUTSCHEIN_CODE")
        End If
        If FunctionsVars.ExistsVarValue("WEBORDER_GUTSCHEIN_PROZENT") Then
            TextBoxGutscheinProzent.Text = FunctionsVars.VarValue("WEBORDER_GUTSCHEIN_PROZENT")
        End If
        If FunctionsVars.ExistsVarValue("WEBORDER_LIEFERUNG_KOSTENLOS_AB") Then
            TextBoxLieferungKostenlosAb.Text = FunctionsVars.VarValue("WEBORDER_LIEFERUNG_KOSTENLOS_AB")
        End If
        TextBoxWebOrderURL.Text = GetWebOrderAdresse(False)

        ' Only an exact match with BASE_URL_PRODUCTION counts as Live; any other URL, including a
        ' custom one, marks Test green.
        If FunctionsVars.VarValue("WEBORDER_BASEURL") = BASE_URL_PRODUCTION Then
            ButtonLive.BackColor = Color.Green
            ButtonTest.BackColor = Color.LightGray
        Else
            ButtonLive.BackColor = Color.LightGray
            ButtonTest.BackColor = Color.Green
        End If
    End Sub

    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ExportAndUpload()
    End Sub

    ''' <summary>
    ''' If Export throws, both uploads are skipped because the exception lands here. Upload catches
    ''' its own errors, so the layout upload still runs after a failed catalog upload. Upload's
    ''' Finally also resets the cursor before the layout step.
    ''' </summary>
    Private Sub ExportAndUpload()
        Try
            Cursor = Cursors.WaitCursor
            Export()
            Upload()
            UploadLayoutData()

        Catch ex As Exception
            LabelMessages.Text = ex.Message

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Public Sub ShowMessageAndLog(text As String)
        Log(text)
        LabelMessages.Text = text
    End Sub
    Private Sub Export()
        ' Upload later reads the same relative path export.xml, so both steps depend on the same
        ' working directory.
        LabelHilfe.Text = ModuleIntraSellData.Extract("export.xml", False)
        ShowMessageAndLog("Datei export.xml wurde erstellt.")
    End Sub

    Private Sub Upload()
        Try
            Cursor = Cursors.WaitCursor

            Dim service As ServiceWebOrderSoapClient = GetClient()
            ' The catalog is sent under the mandant read fresh from FunctionsVars, not under the
            ' cached field.
            Dim upload As Boolean = service.UploadCatalog(FunctionsVars.VarValue("WEBORDER_MANDANT"), IO.File.ReadAllText("export.xml"))
            If upload Then
                ShowMessageAndLog("Daten erfolgreich upgeloadet!")
            Else
                ShowMessageAndLog("Daten konnten NICHT upgeloadet werden!")
            End If

        Catch ex As Exception
            ShowMessageAndLog(ex.Message)

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Uploads only the XML files in the data path whose name starts with "layout"
    ''' (case-sensitive). For example, layout_kasse.xml is sent but Layout.xml is not. An error ends
    ''' the loop, so later files are skipped.
    ''' </summary>
    Private Sub UploadLayoutData()
        Try
            Dim service As ServiceWebOrderSoapClient = GetClient()
            Dim dateien() As String = ListFilesInFolder(ClassSettings.GetDataPath(), False, "xml")
            For Each datei In dateien
                Dim fi As New IO.FileInfo(datei)
                Dim filename As String = fi.Name
                If filename.StartsWith("layout") Then
                    service.UploadFile(FunctionsVars.VarValue("WEBORDER_MANDANT"), filename, IO.File.ReadAllText(datei))
                    ShowMessageAndLog($"Layout {filename} erfolgreich upgeloadet!")
                End If
            Next
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)

        End Try
    End Sub

    ''' <summary>
    ''' Runs the import on the UI thread and blocks the form until it finishes, unlike the timer
    ''' path, which uses a worker thread.
    ''' </summary>
    Private Sub ButtonOrdersImport_Click(sender As Object, e As EventArgs)
        Try
            Cursor = Cursors.WaitCursor
            orderProcessor.OrdersImport(WEBORDER_MANDANT)
            LabelHilfe.Text = "Fertig"
        Catch ex As Exception
            HandleAppError(ex, Nothing, False)

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves FileName empty, File.Exists fails, and nothing changes. On
    ''' confirmation it runs the full export and upload and then Upload once more, so the catalog is
    ''' sent twice.
    ''' </summary>
    Private Sub ButtonLogoUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLogoUpload.Click
        Dim dateidialog As FileDialog = New OpenFileDialog
        dateidialog.ShowDialog()
        Dim datei As String = dateidialog.FileName
        If IO.File.Exists(datei) Then
            PictureBoxLogo.ImageLocation = datei
            FunctionsVars.SetVarValue("WEBORDER_LOGO_FILENAME", datei)

            If MsgBox("Jetzt Online aktivieren?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                btnExport_Click(Nothing, Nothing)
                Upload()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the logo upload, but confirmation runs btnExport_Click only once.
    ''' </summary>
    Private Sub HintergrundKonfiguration_Click(sender As Object, e As EventArgs) Handles HintergrundUpload.Click
        Dim dateidialog As FileDialog = New OpenFileDialog
        dateidialog.ShowDialog()
        Dim datei As String = dateidialog.FileName
        If IO.File.Exists(datei) Then
            PictureBoxHintergrund.ImageLocation = datei
            FunctionsVars.SetVarValue("WEBORDER_BACKGROUND_FILENAME", datei)
            If MsgBox("Jetzt Online aktivieren?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                btnExport_Click(Nothing, Nothing)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Saves the value once, when focus leaves the box.
    ''' </summary>
    Private Sub TextBoxMandant_Validated(sender As Object, e As EventArgs) Handles TextBoxMandant.Validated
        FunctionsVars.SetVarValue("WEBORDER_MANDANT", TextBoxMandant.Text)
        ShowMessageAndLog("Einstellung gespeichert. Bitte Upload durchführen!")
    End Sub
    Private Sub TextBoxEmail_Validated(sender As Object, e As EventArgs) Handles TextBoxEmail.Validated
        FunctionsVars.SetVarValue("Firma_Email", TextBoxEmail.Text)
        ShowMessageAndLog("Einstellung gespeichert. Bitte Upload durchführen!")
    End Sub
    ''' <summary>
    ''' Reloads the form so the web order URL and the Live/Test colours follow the new base URL.
    ''' LadeDaten also re-reads the active flag and resets the Enabled state of both timers.
    ''' </summary>
    Private Sub TextBoxBaseURL_Validated(sender As Object, e As EventArgs) Handles TextBoxBaseURL.Validated
        FunctionsVars.SetVarValue("WEBORDER_BASEURL", TextBoxBaseURL.Text)
        ShowMessageAndLog("Einstellung gespeichert. Bitte Upload durchführen!")
        LadeDaten()
    End Sub
    Private Sub TextBoxPAYPAL_APP_ID_Validated(sender As Object, e As EventArgs) Handles TextBoxPAYPAL_APP_ID.Validated
        FunctionsVars.SetVarValue("WEBORDER_PAYPAL_APPID", TextBoxPAYPAL_APP_ID.Text)
        ShowMessageAndLog("Einstellung gespeichert. Bitte Upload durchführen!")
    End Sub

    ''' <summary>
    ''' The raw text is saved even when it is not a number. Only a value that Decimal.TryParse
    ''' accepts under the current culture goes to ImportArtikel as article "1" Zustellgebühr; for
    ''' example, "3,50" under a German culture gives 3.50.
    ''' </summary>
    Private Sub TextBoxLiefergebühr_Validated(sender As Object, e As EventArgs) Handles TextBoxLiefergebühr.Validated
        FunctionsVars.SetVarValue("WEBORDER_LIEFERGEBUEHR", TextBoxLiefergebühr.Text)

        Dim preis As Decimal = 0.0
        If Decimal.TryParse(TextBoxLiefergebühr.Text, preis) Then
            ImportArtikel.ImportArtikel("WebOrder", "1", "Zustellgebühr", "Gebühren", 0D, preis, 10, "", "", True, True, "", False, False)
            ShowMessageAndLog("Artikel Zustellgebühr angelegt!")
        End If
        ShowMessageAndLog("Einstellung gespeichert. Bitte Upload durchführen!")
    End Sub
    ''' <summary>
    ''' Both voucher boxes call ArtikelGutscheinAnlegen before saving, so article "2" is passed to
    ''' ImportArtikel whenever either value is confirmed. Its price is always 0.
    ''' </summary>
    Private Sub TextBoxGutscheinCODE_Validated(sender As Object, e As EventArgs) Handles TextBoxGutscheinCODE.Validated
        ArtikelGutscheinAnlegen()

        FunctionsVars.SetVarValue("WEBORDER_GUTSCHEIN_CODE", TextBoxGutscheinCODE.Text)
    End Sub
    Private Sub TextBoxGutscheinProzent_Validated(sender As Object, e As EventArgs) Handles TextBoxGutscheinProzent.Validated
        ArtikelGutscheinAnlegen()

        FunctionsVars.SetVarValue("WEBORDER_GUTSCHEIN_PROZENT", TextBoxGutscheinProzent.Text)
    End Sub
    Private Sub TextBoxLieferungKostenlosAb_Validated(sender As Object, e As EventArgs) Handles TextBoxLieferungKostenlosAb.Validated
        FunctionsVars.SetVarValue("WEBORDER_LIEFERUNG_KOSTENLOS_AB", TextBoxLieferungKostenlosAb.Text)
    End Sub

    Public Sub ArtikelGutscheinAnlegen()
        ImportArtikel.ImportArtikel("WebOrder", "2", "Gutschein", "Gebühren", 0D, 0D, 10, "", "", True, True, "", False, False)
        ShowMessageAndLog("Artikel Gutschein angelegt!")
    End Sub

    Private Sub TextBoxLieferPLZ_Validated(sender As Object, e As EventArgs) Handles TextBoxLieferPLZ.Validated
        FunctionsVars.SetVarValue("WEBORDER_LIEFERPLZ", TextBoxLieferPLZ.Text)
        ShowMessageAndLog("Einstellung gespeichert. Bitte Upload durchführen!")
    End Sub

    ''' <summary>
    ''' Process.Start opens the URL with the system's default handler; a failure is reported, not
    ''' thrown.
    ''' </summary>
    Private Sub ButtonWebOrder_Click(sender As Object, e As EventArgs) Handles ButtonWebOrder.Click
        Dim link = GetWebOrderAdresse(True)
        Try
            Diagnostics.Process.Start(link)
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        End Try
    End Sub
    Private Sub ButtonWebOrderKellner_Click(sender As Object, e As EventArgs) Handles ButtonWebOrderKellner.Click
        Dim link = GetWebOrderAdresseKellner()
        Try
            Diagnostics.Process.Start(link)
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        End Try
    End Sub
    ''' <summary>
    ''' Setting Checked in code raises no Click event, so CheckBoxAktiv_Click is called directly to
    ''' save the state and keep the two boxes in step.
    ''' </summary>
    Private Sub CheckBoxSystemOffen_Click(sender As Object, e As EventArgs) Handles CheckBoxSystemOffen.Click
        Try
            CheckBoxAktiv.Checked = CheckBoxSystemOffen.Checked
            CheckBoxAktiv_Click(sender, e)
        Catch ex As Exception
            HandleAppError(ex, Nothing, False)
        End Try

    End Sub
    ''' <summary>
    ''' Stores the flag under two FunctionsVars keys and in settings, then enables
    ''' TimerDownloadOrders from the settings value just written. TimerCommands keeps its state
    ''' until LadeDaten runs. Every toggle, on or off, ends with a full export and upload.
    ''' </summary>
    Private Sub CheckBoxAktiv_Click(sender As Object, e As EventArgs) Handles CheckBoxAktiv.Click
        Try
            FunctionsVars.SetVarValue("WEBORDER_AKTIV", CheckBoxAktiv.Checked)
            settings.Write("WEBORDER_AKTIV", CheckBoxAktiv.Checked)
            FunctionsVars.SetVarValue("Web Order_autostart", CheckBoxAktiv.Checked)

            'Timer starten , wenn Checked = true 
            TimerDownloadOrders.Enabled = settings.Read("WEBORDER_AKTIV")
            ExportAndUpload()
        Catch ex As Exception
            HandleAppError(ex, Nothing, False)
        End Try
    End Sub

    ''' <summary>
    ''' Raised from the import worker threads once their run returns; the handlers added in
    ''' AddListenersForDoneThreads turn the matching timer back on.
    ''' </summary>
    Public Event OrderProcessorDone()
    Public Event CommandProcessorDone()

    ''' <summary>
    ''' Me.Invoke moves the re-enable onto the UI thread, where the form's timers live, and blocks
    ''' the worker until it is done. Because the timer comes back only after the run, a slow import
    ''' delays the next tick instead of overlapping it.
    ''' </summary>
    Private Sub AddListenersForDoneThreads()
        AddHandler OrderProcessorDone, Sub()
                                           Me.Invoke(Sub()
                                                         Try
                                                             TimerDownloadOrders.Enabled = True
                                                         Catch ex As Exception
                                                             HandleAppError(ex, Nothing, False)
                                                         End Try
                                                     End Sub)

                                       End Sub
        AddHandler CommandProcessorDone, Sub()
                                             Me.Invoke(Sub()
                                                           Try
                                                               TimerCommands.Enabled = True
                                                           Catch ex As Exception
                                                               HandleAppError(ex, Nothing, False)
                                                           End Try
                                                       End Sub)

                                         End Sub
    End Sub

    Private Sub TimerDownload_Tick(sender As Object, e As EventArgs) Handles TimerDownloadOrders.Tick
        Try
            ' The timer is disabled before the thread starts, so no second tick can launch a
            ' parallel import while this one runs.
            TimerDownloadOrders.Enabled = False
            Dim thread As New Thread(Sub()
                                         orderProcessor.OrdersImport(WEBORDER_MANDANT)
                                         RaiseEvent OrderProcessorDone()
                                     End Sub)
            thread.Start()
            ' MSG is read right after Start, before the new thread has done any work, so the label
            ' shows text left by an earlier run.
            LabelMessages.Text = MSG
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        End Try
    End Sub

    ''' <summary>
    ''' Checks the MQTT connection and starts a command import the way TimerDownload_Tick starts
    ''' the order import. Also handles ButtonLive.Click, so switching to Live does both as well.
    ''' </summary>
    Private Sub TimerCommands_Tick(sender As Object, e As EventArgs) Handles TimerCommands.Tick, ButtonLive.Click
        Try
            ' The connection check and the status labels run on the UI thread before the worker
            ' starts, so the count shown comes from earlier runs.
            UcMqttSubscriber1.CheckConnection()
            ToolStripStatusLabelTimerCommands.Text = "Letzte Prüfung für Commands um " & Now
            ToolStripStatusLabelCommandsCnt.Text = "Commands: " & CommandsCnt
            TimerCommands.Enabled = False
            Dim thread As New Thread(Sub()
                                         commandProcessor.CommandsImport(WEBORDER_MANDANT)
                                         RaiseEvent CommandProcessorDone()
                                     End Sub)
            thread.Start()
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        End Try
    End Sub

    ''' <summary>
    ''' Minimises the window when the base form raises Verlassen.
    ''' </summary>
    Private Sub FormExport_Verlassen() Handles MyBase.Verlassen
        Try
            WindowState = FormWindowState.Minimized
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Friend Shared so code outside this form instance can queue entries; CheckAndShowVorgang
    ''' consumes them from index 0.
    ''' </summary>
    Friend Shared ListPopUps As New List(Of IntraSell_Net_Web_Data_DLL.WebOrderData.buchvorgangRow)

    Private Sub TimerUI_Tick(sender As Object, e As EventArgs) Handles TimerUI.Tick
        CheckAndShowVorgang()
    End Sub

    ''' <summary>
    ''' Writes the production URL into the box and reuses the Validated handler to save it. That
    ''' handler already calls LadeDaten, so the form reloads twice.
    ''' </summary>
    Private Sub ButtonLive_Click(sender As Object, e As EventArgs) Handles ButtonLive.Click
        TextBoxBaseURL.Text = BASE_URL_PRODUCTION
        TextBoxBaseURL_Validated(Nothing, Nothing)
        LadeDaten()
    End Sub

    Private Sub ButtonTest_Click(sender As Object, e As EventArgs) Handles ButtonTest.Click
        TextBoxBaseURL.Text = BASE_URL_TEST
        TextBoxBaseURL_Validated(Nothing, Nothing)
        LadeDaten()
    End Sub

    ''' <summary>
    ''' Can be called from log events on worker threads, so the update goes through txtLog.Invoke.
    ''' Above 10000 characters it keeps only the last 10000 minus the new line's length. For
    ''' example, 10050 characters plus a 100-character line leave 9900 + 100 = 10000.
    ''' </summary>
    Public Sub PushLog(logline As String)
        txtLog.Invoke(Sub()
                          Const maxlen As Integer = 10000
                          If txtLog.Text.Length > maxlen Then
                              txtLog.Text = Strings.Right(Me.txtLog.Text, maxlen - logline.Length)
                          End If
                          txtLog.AppendText(logline)
                      End Sub)
    End Sub

    ''' <summary>
    ''' The media file is sent as raw bytes from ExportMedia.xml in the working directory. Results
    ''' are appended to LabelMessages rather than replacing its text.
    ''' </summary>
    Private Sub ArtikelBilderExportieren_Click(sender As Object, e As EventArgs) Handles ArtikelBilderExportieren.Click
        Try
            Cursor = Cursors.WaitCursor

            Dim text = ModuleIntraSellData.Extract("ExportMedia.xml", True)
            IntraSell_Net_Base.ModuleLog.Log(text)
            LabelHilfe.Text = text

            Cursor = Cursors.WaitCursor

            Dim service As ServiceWebOrderSoapClient = GetClient()
            Dim media As Boolean = service.UploadCatalogMedia(FunctionsVars.VarValue("WEBORDER_MANDANT"), IO.File.ReadAllBytes("ExportMedia.xml"))
            If media Then
                LabelMessages.Text &= "Bilder Daten erfolgreich upgeloadet!"
            Else
                LabelMessages.Text &= "Bilder Daten konnten NICHT upgeloadet werden!"
            End If

        Catch ex As Exception
            HandleAppError(ex, Nothing, False)

        Finally
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnExport_MouseHover(sender As Object, e As EventArgs) Handles btnExport.MouseHover
        LabelHilfe.Text = "Alle Artikel mit ProduktAktivOnline werden hiermit vorbereitet und exportiert. Als Preisliste gilt die Zustellpreisliste. Sie können hier manuell die Orders importieren. Wenn Aktiv ausgewählt ist dann ist hier keine Aktion notwendig."
    End Sub

    Private Sub ButtonLogoUpload_MouseHover(sender As Object, e As EventArgs) Handles ButtonLogoUpload.MouseHover
        LabelHilfe.Text = "Logo (PNG) File für Web Order wählen. Empfehlung 200x70 Pixel."
    End Sub

    Private Sub HintergrundUpload_MouseHover(sender As Object, e As EventArgs) Handles HintergrundUpload.MouseHover
        LabelHilfe.Text = "Logo (PNG) File als Hintergrund wählen. Empfehlung 1280x1024 Pixel."
    End Sub

    Private Sub ArtikelBilderExportieren_MouseHover(sender As Object, e As EventArgs) Handles ArtikelBilderExportieren.MouseHover
        LabelHilfe.Text = "Bilder der Artikel mit ProduktAktivOnline werden hiermit exportiert."
    End Sub

    Private Sub ButtonOrdersImport_MouseHover(sender As Object, e As EventArgs)
        LabelHilfe.Text = "Offene Orders von WebOrder werden imporitert. Sie benötigen Internet Verbindung"
    End Sub

    Private Sub ButtonWebOrder_MouseHover(sender As Object, e As EventArgs) Handles ButtonWebOrder.MouseHover
        LabelHilfe.Text = "Öffnet Ihre WebOrder URL im Browser"
    End Sub
    Private Sub ButtonWebOrderKellner_MouseHover(sender As Object, e As EventArgs) Handles ButtonWebOrderKellner.MouseHover
        LabelHilfe.Text = "Öffnet die Kellner Order URL im Browser"
    End Sub
    ''' <summary>
    ''' Sets both import intervals in milliseconds; each defaults to 5000, and
    ''' TimerSlowDownTimerCommands passes 10000 and 15000.
    ''' </summary>
    Public Sub SpeedUpCommandTimer(Optional intervallCommands As Integer = 5000, Optional intervallOrders As Integer = 5000)
        SpeedUpTimer(TimerCommands, intervallCommands)
        SpeedUpTimer(TimerDownloadOrders, intervallOrders)
    End Sub

    Private Sub SpeedUpTimer(timer As System.Windows.Forms.Timer, Optional intervall As Integer = 3000)
        ' Returning early when the interval already matches means repeated calls neither log nor
        ' restart the countdown.
        If timer.Interval = intervall Then Exit Sub
        WriteLog($"SpeedUpTimer auf {intervall} Millisekunden")
        ' Stop/Start restarts the countdown with the new interval. A timer that is off (import
        ' running, system not active) stays off.
        Dim enabled As Boolean = timer.Enabled
        timer.Enabled = False
        timer.Stop()
        timer.Interval = intervall
        timer.Enabled = enabled

    End Sub

    Private Sub ButtonWebOrder1_Click(sender As Object, e As EventArgs) Handles ButtonWebOrder1.Click
        ButtonWebOrder_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Each tick puts the command and order timers at 10 s and 15 s. Later ticks change nothing
    ''' until other intervals are set, because SpeedUpTimer returns early on an equal interval.
    ''' </summary>
    Private Sub TimerSlowDownTimerCommands_Tick(sender As Object, e As EventArgs) Handles TimerSlowDownTimerCommands.Tick
        Try
            SpeedUpCommandTimer(10000, 15000)
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        End Try
    End Sub
End Class

End Namespace
