Namespace IntraSell_Net_Web_Data
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FormExport
    Inherits IntraSell_Net_Base.AbstractForm

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormExport))
        Me.btnExport = New System.Windows.Forms.Button()
        Me.LabelMessages = New System.Windows.Forms.Label()
        Me.PictureBoxLogo = New System.Windows.Forms.PictureBox()
        Me.ButtonLogoUpload = New System.Windows.Forms.Button()
        Me.ButtonWebOrder = New System.Windows.Forms.Button()
        Me.TextBoxBaseURL = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.TextBoxMandant = New System.Windows.Forms.TextBox()
        Me.TabControlWebOrder = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ArtikelBilderExportieren = New System.Windows.Forms.Button()
        Me.LabelHilfe = New System.Windows.Forms.Label()
        Me.PictureBoxHintergrund = New System.Windows.Forms.PictureBox()
        Me.HintergrundUpload = New System.Windows.Forms.Button()
        Me.ButtonWebOrderKellner = New System.Windows.Forms.Button()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.CheckBoxSystemOffen = New System.Windows.Forms.CheckBox()
        Me.UcWebOrderMarketing2 = New IntraSell_Net_Web_Data.ucWebOrderMarketing()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonLive = New System.Windows.Forms.Button()
        Me.ButtonTest = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TextBoxGutscheinProzent = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBoxLieferungKostenlosAb = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBoxGutscheinCODE = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBoxLieferPLZ = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBoxPAYPAL_APP_ID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TextBoxEmail = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBoxLiefergebühr = New System.Windows.Forms.TextBox()
        Me.TabPageMarketing = New System.Windows.Forms.TabPage()
        Me.UcWebOrderMarketing1 = New IntraSell_Net_Web_Data.ucWebOrderMarketing()
        Me.TabPageLog = New System.Windows.Forms.TabPage()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.TabPageSockets = New System.Windows.Forms.TabPage()
        Me.FormWebSocketTest2 = New IntraSell_Net_Web_Data.FormWebSocketTest()
        Me.TimerDownloadOrders = New System.Windows.Forms.Timer(Me.components)
        Me.CheckBoxAktiv = New System.Windows.Forms.CheckBox()
        Me.LabelLastUIUpdate = New System.Windows.Forms.Label()
        Me.TimerUI = New System.Windows.Forms.Timer(Me.components)
        Me.TimerCommands = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelTimerCommands = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelCommandsCnt = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TextBoxWebOrderURL = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ButtonWebOrder1 = New System.Windows.Forms.Button()
        Me.TimerSlowDownTimerCommands = New System.Windows.Forms.Timer(Me.components)
        Me.UcMqttSubscriber1 = New IntraSell_Net_Web_Data.ucMqttSubscriber()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlWebOrder.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBoxHintergrund, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPageMarketing.SuspendLayout()
        Me.TabPageLog.SuspendLayout()
        Me.TabPageSockets.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonSchliessen
        '
        Me.ButtonSchliessen.Location = New System.Drawing.Point(1011, 828)
        '
        'btnExport
        '
        Me.btnExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnExport.Image = Global.My.Resources.Resources.refresh1
        Me.btnExport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExport.Location = New System.Drawing.Point(4, 5)
        Me.btnExport.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Size = New System.Drawing.Size(322, 76)
        Me.btnExport.TabIndex = 0
        Me.btnExport.Text = "Artikel Export && Upload"
        Me.btnExport.UseVisualStyleBackColor = True
        '
        'LabelMessages
        '
        Me.TableLayoutPanel5.SetColumnSpan(Me.LabelMessages, 2)
        Me.LabelMessages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelMessages.Location = New System.Drawing.Point(131, 91)
        Me.LabelMessages.Margin = New System.Windows.Forms.Padding(1)
        Me.LabelMessages.Name = "LabelMessages"
        Me.LabelMessages.Size = New System.Drawing.Size(868, 31)
        Me.LabelMessages.TabIndex = 3
        Me.LabelMessages.Text = "Nachrichten"
        '
        'PictureBoxLogo
        '
        Me.PictureBoxLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxLogo.Location = New System.Drawing.Point(334, 91)
        Me.PictureBoxLogo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBoxLogo.Name = "PictureBoxLogo"
        Me.PictureBoxLogo.Size = New System.Drawing.Size(322, 76)
        Me.PictureBoxLogo.TabIndex = 4
        Me.PictureBoxLogo.TabStop = False
        '
        'ButtonLogoUpload
        '
        Me.ButtonLogoUpload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonLogoUpload.Location = New System.Drawing.Point(4, 91)
        Me.ButtonLogoUpload.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonLogoUpload.Name = "ButtonLogoUpload"
        Me.ButtonLogoUpload.Size = New System.Drawing.Size(322, 76)
        Me.ButtonLogoUpload.TabIndex = 5
        Me.ButtonLogoUpload.Text = "Logo konfigurieren"
        Me.ButtonLogoUpload.UseVisualStyleBackColor = True
        '
        'ButtonWebOrder
        '
        Me.ButtonWebOrder.BackgroundImage = Global.My.Resources.Resources.Zustellung_a
        Me.ButtonWebOrder.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ButtonWebOrder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonWebOrder.ForeColor = System.Drawing.Color.RoyalBlue
        Me.ButtonWebOrder.Location = New System.Drawing.Point(664, 5)
        Me.ButtonWebOrder.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ButtonWebOrder.Name = "ButtonWebOrder"
        Me.ButtonWebOrder.Size = New System.Drawing.Size(324, 76)
        Me.ButtonWebOrder.TabIndex = 6
        Me.ButtonWebOrder.Text = "Öffne WebOrder " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "für Kunden"
        Me.ButtonWebOrder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonWebOrder.UseVisualStyleBackColor = True
        '
        'TextBoxBaseURL
        '
        Me.TextBoxBaseURL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxBaseURL.Enabled = False
        Me.TextBoxBaseURL.Location = New System.Drawing.Point(206, 5)
        Me.TextBoxBaseURL.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxBaseURL.Name = "TextBoxBaseURL"
        Me.TextBoxBaseURL.Size = New System.Drawing.Size(544, 26)
        Me.TextBoxBaseURL.TabIndex = 7
        Me.TextBoxBaseURL.Text = "http://shop.example/"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 0)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(105, 20)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Web Adresse"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 56)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 20)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Mandant"
        '
        'TextBoxMandant
        '
        Me.TextBoxMandant.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxMandant.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxMandant.Location = New System.Drawing.Point(206, 61)
        Me.TextBoxMandant.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxMandant.Name = "TextBoxMandant"
        Me.TextBoxMandant.Size = New System.Drawing.Size(544, 26)
        Me.TextBoxMandant.TabIndex = 9
        Me.TextBoxMandant.Text = "Firma"
        '
        'TabControlWebOrder
        '
        Me.TabControlWebOrder.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControlWebOrder.Controls.Add(Me.TabPage1)
        Me.TabControlWebOrder.Controls.Add(Me.TabPage2)
        Me.TabControlWebOrder.Controls.Add(Me.TabPageMarketing)
        Me.TabControlWebOrder.Controls.Add(Me.TabPageLog)
        Me.TabControlWebOrder.Controls.Add(Me.TabPageSockets)
        Me.TabControlWebOrder.Location = New System.Drawing.Point(0, 173)
        Me.TabControlWebOrder.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabControlWebOrder.Name = "TabControlWebOrder"
        Me.TabControlWebOrder.SelectedIndex = 0
        Me.TabControlWebOrder.Size = New System.Drawing.Size(1008, 561)
        Me.TabControlWebOrder.TabIndex = 95
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 29)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage1.Size = New System.Drawing.Size(1000, 528)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "WebOrder Aktionen"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel1.Controls.Add(Me.ArtikelBilderExportieren, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.btnExport, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonLogoUpload, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBoxLogo, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonWebOrder, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.LabelHilfe, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBoxHintergrund, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.HintergrundUpload, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonWebOrderKellner, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.UcWebOrderMarketing2, 2, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(4, 5)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(992, 518)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'ArtikelBilderExportieren
        '
        Me.ArtikelBilderExportieren.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ArtikelBilderExportieren.Location = New System.Drawing.Point(3, 261)
        Me.ArtikelBilderExportieren.Name = "ArtikelBilderExportieren"
        Me.ArtikelBilderExportieren.Size = New System.Drawing.Size(324, 80)
        Me.ArtikelBilderExportieren.TabIndex = 10
        Me.ArtikelBilderExportieren.Text = "Produktbilder uploaden"
        Me.ArtikelBilderExportieren.UseVisualStyleBackColor = True
        '
        'LabelHilfe
        '
        Me.LabelHilfe.AutoSize = True
        Me.TableLayoutPanel1.SetColumnSpan(Me.LabelHilfe, 3)
        Me.LabelHilfe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelHilfe.Location = New System.Drawing.Point(3, 430)
        Me.LabelHilfe.Name = "LabelHilfe"
        Me.LabelHilfe.Size = New System.Drawing.Size(986, 88)
        Me.LabelHilfe.TabIndex = 7
        Me.LabelHilfe.Text = "Mit Web Order können Sie Ihre Produkte Online verkaufen. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Die" &
    " Kunden können eine Bestellung online absetzen " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "und Sie erhalte" &
    "n Sekunden später die Bestellung. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'PictureBoxHintergrund
        '
        Me.PictureBoxHintergrund.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.PictureBoxHintergrund.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PictureBoxHintergrund.Location = New System.Drawing.Point(334, 177)
        Me.PictureBoxHintergrund.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.PictureBoxHintergrund.Name = "PictureBoxHintergrund"
        Me.PictureBoxHintergrund.Size = New System.Drawing.Size(322, 76)
        Me.PictureBoxHintergrund.TabIndex = 8
        Me.PictureBoxHintergrund.TabStop = False
        '
        'HintergrundUpload
        '
        Me.HintergrundUpload.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HintergrundUpload.Location = New System.Drawing.Point(3, 175)
        Me.HintergrundUpload.Name = "HintergrundUpload"
        Me.HintergrundUpload.Size = New System.Drawing.Size(324, 80)
        Me.HintergrundUpload.TabIndex = 9
        Me.HintergrundUpload.Text = "Hintergrund konfigurieren"
        Me.HintergrundUpload.UseVisualStyleBackColor = True
        '
        'ButtonWebOrderKellner
        '
        Me.ButtonWebOrderKellner.BackgroundImage = Global.My.Resources.Resources.bonieren_am_handy
        Me.ButtonWebOrderKellner.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ButtonWebOrderKellner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonWebOrderKellner.ForeColor = System.Drawing.Color.RoyalBlue
        Me.ButtonWebOrderKellner.Location = New System.Drawing.Point(663, 89)
        Me.ButtonWebOrderKellner.Name = "ButtonWebOrderKellner"
        Me.ButtonWebOrderKellner.Size = New System.Drawing.Size(326, 80)
        Me.ButtonWebOrderKellner.TabIndex = 11
        Me.ButtonWebOrderKellner.Text = "Öffne WebOrder " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "für Kellner/Chef"
        Me.ButtonWebOrderKellner.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ButtonWebOrderKellner.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.CheckBoxSystemOffen, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(333, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(324, 80)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'CheckBoxSystemOffen
        '
        Me.CheckBoxSystemOffen.AutoSize = True
        Me.CheckBoxSystemOffen.Location = New System.Drawing.Point(3, 3)
        Me.CheckBoxSystemOffen.Name = "CheckBoxSystemOffen"
        Me.CheckBoxSystemOffen.Size = New System.Drawing.Size(224, 24)
        Me.CheckBoxSystemOffen.TabIndex = 0
        Me.CheckBoxSystemOffen.Text = "Restaurant für Orders offen"
        Me.CheckBoxSystemOffen.UseVisualStyleBackColor = True
        '
        'UcWebOrderMarketing2
        '
        Me.UcWebOrderMarketing2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcWebOrderMarketing2.Location = New System.Drawing.Point(664, 177)
        Me.UcWebOrderMarketing2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UcWebOrderMarketing2.Name = "UcWebOrderMarketing2"
        Me.TableLayoutPanel1.SetRowSpan(Me.UcWebOrderMarketing2, 3)
        Me.UcWebOrderMarketing2.Size = New System.Drawing.Size(324, 248)
        Me.UcWebOrderMarketing2.TabIndex = 13
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage2.Location = New System.Drawing.Point(4, 29)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TabPage2.Size = New System.Drawing.Size(1000, 528)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Einstellungen"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel3.ColumnCount = 3
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 26.76991!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 73.23009!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 219.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.TableLayoutPanel4, 2, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label13, 2, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.Label14, 2, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxBaseURL, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxGutscheinProzent, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxMandant, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label12, 0, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxLieferungKostenlosAb, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label11, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label3, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxGutscheinCODE, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label15, 0, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.Label10, 0, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.Label4, 0, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 0, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxLieferPLZ, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxPAYPAL_APP_ID, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 2, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxEmail, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.Label6, 0, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxLiefergebühr, 1, 4)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 8)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 9
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 11.11111!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(974, 512)
        Me.TableLayoutPanel3.TabIndex = 32
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonLive, 0, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonTest, 1, 0)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(757, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(214, 50)
        Me.TableLayoutPanel4.TabIndex = 33
        '
        'ButtonLive
        '
        Me.ButtonLive.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonLive.Location = New System.Drawing.Point(0, 0)
        Me.ButtonLive.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonLive.Name = "ButtonLive"
        Me.ButtonLive.Size = New System.Drawing.Size(107, 50)
        Me.ButtonLive.TabIndex = 11
        Me.ButtonLive.Text = "Live"
        Me.ButtonLive.UseVisualStyleBackColor = True
        '
        'ButtonTest
        '
        Me.ButtonTest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonTest.Location = New System.Drawing.Point(107, 0)
        Me.ButtonTest.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonTest.Name = "ButtonTest"
        Me.ButtonTest.Size = New System.Drawing.Size(107, 50)
        Me.ButtonTest.TabIndex = 12
        Me.ButtonTest.Text = "Test"
        Me.ButtonTest.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(757, 448)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 20)
        Me.Label13.TabIndex = 28
        Me.Label13.Text = "Bsp: 3"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(757, 280)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 20)
        Me.Label14.TabIndex = 31
        Me.Label14.Text = "Bsp: 15,00"
        '
        'TextBoxGutscheinProzent
        '
        Me.TextBoxGutscheinProzent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxGutscheinProzent.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxGutscheinProzent.Location = New System.Drawing.Point(206, 453)
        Me.TextBoxGutscheinProzent.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxGutscheinProzent.Name = "TextBoxGutscheinProzent"
        Me.TextBoxGutscheinProzent.Size = New System.Drawing.Size(544, 26)
        Me.TextBoxGutscheinProzent.TabIndex = 26
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 448)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 20)
        Me.Label12.TabIndex = 27
        Me.Label12.Text = "Gutschein %"
        '
        'TextBoxLieferungKostenlosAb
        '
        Me.TextBoxLieferungKostenlosAb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxLieferungKostenlosAb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxLieferungKostenlosAb.Location = New System.Drawing.Point(206, 285)
        Me.TextBoxLieferungKostenlosAb.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxLieferungKostenlosAb.Name = "TextBoxLieferungKostenlosAb"
        Me.TextBoxLieferungKostenlosAb.Size = New System.Drawing.Size(544, 26)
        Me.TextBoxLieferungKostenlosAb.TabIndex = 29
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(757, 392)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 20)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Bsp: ESSEN"
        '
        'TextBoxGutscheinCODE
        '
        Me.TextBoxGutscheinCODE.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxGutscheinCODE.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxGutscheinCODE.Location = New System.Drawing.Point(206, 397)
        Me.TextBoxGutscheinCODE.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxGutscheinCODE.Name = "TextBoxGutscheinCODE"
        Me.TextBoxGutscheinCODE.Size = New System.Drawing.Size(544, 26)
        Me.TextBoxGutscheinCODE.TabIndex = 23
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(4, 280)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(174, 20)
        Me.Label15.TabIndex = 30
        Me.Label15.Text = "Lieferung kostenlos ab "
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 392)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(132, 20)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Gutschein CODE"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 112)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(107, 20)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "PayPal AppID"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(4, 336)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 20)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Liefer PLZ"
        '
        'TextBoxLieferPLZ
        '
        Me.TextBoxLieferPLZ.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxLieferPLZ.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxLieferPLZ.Location = New System.Drawing.Point(206, 341)
        Me.TextBoxLieferPLZ.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxLieferPLZ.Name = "TextBoxLieferPLZ"
        Me.TextBoxLieferPLZ.Size = New System.Drawing.Size(544, 26)
        Me.TextBoxLieferPLZ.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(757, 336)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(121, 20)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Bsp: 4020,4040"
        '
        'TextBoxPAYPAL_APP_ID
        '
        Me.TextBoxPAYPAL_APP_ID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxPAYPAL_APP_ID.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxPAYPAL_APP_ID.Location = New System.Drawing.Point(206, 117)
        Me.TextBoxPAYPAL_APP_ID.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxPAYPAL_APP_ID.Name = "TextBoxPAYPAL_APP_ID"
        Me.TextBoxPAYPAL_APP_ID.Size = New System.Drawing.Size(544, 26)
        Me.TextBoxPAYPAL_APP_ID.TabIndex = 13
        Me.TextBoxPAYPAL_APP_ID.Text = "PAYPAL_APP_ID"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 168)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 16
        Me.Label1.Text = "Email"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(757, 224)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(76, 20)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "Bsp: 2,80"
        '
        'TextBoxEmail
        '
        Me.TextBoxEmail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxEmail.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxEmail.Location = New System.Drawing.Point(206, 173)
        Me.TextBoxEmail.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxEmail.Name = "TextBoxEmail"
        Me.TextBoxEmail.Size = New System.Drawing.Size(544, 26)
        Me.TextBoxEmail.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 224)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(99, 20)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Liefergebühr"
        '
        'TextBoxLiefergebühr
        '
        Me.TextBoxLiefergebühr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxLiefergebühr.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxLiefergebühr.Location = New System.Drawing.Point(206, 229)
        Me.TextBoxLiefergebühr.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.TextBoxLiefergebühr.Name = "TextBoxLiefergebühr"
        Me.TextBoxLiefergebühr.Size = New System.Drawing.Size(544, 26)
        Me.TextBoxLiefergebühr.TabIndex = 17
        '
        'TabPageMarketing
        '
        Me.TabPageMarketing.Controls.Add(Me.UcWebOrderMarketing1)
        Me.TabPageMarketing.Location = New System.Drawing.Point(4, 29)
        Me.TabPageMarketing.Name = "TabPageMarketing"
        Me.TabPageMarketing.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageMarketing.Size = New System.Drawing.Size(1000, 528)
        Me.TabPageMarketing.TabIndex = 4
        Me.TabPageMarketing.Text = "Marketing"
        Me.TabPageMarketing.UseVisualStyleBackColor = True
        '
        'UcWebOrderMarketing1
        '
        Me.UcWebOrderMarketing1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcWebOrderMarketing1.Location = New System.Drawing.Point(3, 3)
        Me.UcWebOrderMarketing1.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.UcWebOrderMarketing1.Name = "UcWebOrderMarketing1"
        Me.UcWebOrderMarketing1.Size = New System.Drawing.Size(994, 522)
        Me.UcWebOrderMarketing1.TabIndex = 0
        '
        'TabPageLog
        '
        Me.TabPageLog.Controls.Add(Me.txtLog)
        Me.TabPageLog.Location = New System.Drawing.Point(4, 29)
        Me.TabPageLog.Name = "TabPageLog"
        Me.TabPageLog.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageLog.Size = New System.Drawing.Size(1000, 528)
        Me.TabPageLog.TabIndex = 2
        Me.TabPageLog.Text = "Log"
        Me.TabPageLog.UseVisualStyleBackColor = True
        '
        'txtLog
        '
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLog.Location = New System.Drawing.Point(3, 3)
        Me.txtLog.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLog.Size = New System.Drawing.Size(994, 522)
        Me.txtLog.TabIndex = 10
        '
        'TabPageSockets
        '
        Me.TabPageSockets.Controls.Add(Me.FormWebSocketTest2)
        Me.TabPageSockets.Location = New System.Drawing.Point(4, 29)
        Me.TabPageSockets.Name = "TabPageSockets"
        Me.TabPageSockets.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageSockets.Size = New System.Drawing.Size(1000, 528)
        Me.TabPageSockets.TabIndex = 3
        Me.TabPageSockets.Text = "Sockets"
        Me.TabPageSockets.UseVisualStyleBackColor = True
        '
        'FormWebSocketTest2
        '
        Me.FormWebSocketTest2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FormWebSocketTest2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormWebSocketTest2.Location = New System.Drawing.Point(7, 8)
        Me.FormWebSocketTest2.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.FormWebSocketTest2.Name = "FormWebSocketTest2"
        Me.FormWebSocketTest2.Size = New System.Drawing.Size(984, 497)
        Me.FormWebSocketTest2.TabIndex = 0
        '
        'TimerDownloadOrders
        '
        Me.TimerDownloadOrders.Interval = 37000
        '
        'CheckBoxAktiv
        '
        Me.CheckBoxAktiv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxAktiv.AutoSize = True
        Me.CheckBoxAktiv.Location = New System.Drawing.Point(935, 33)
        Me.CheckBoxAktiv.Name = "CheckBoxAktiv"
        Me.CheckBoxAktiv.Size = New System.Drawing.Size(62, 24)
        Me.CheckBoxAktiv.TabIndex = 96
        Me.CheckBoxAktiv.Text = "Aktiv"
        Me.CheckBoxAktiv.UseVisualStyleBackColor = True
        '
        'LabelLastUIUpdate
        '
        Me.LabelLastUIUpdate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelLastUIUpdate.Location = New System.Drawing.Point(131, 31)
        Me.LabelLastUIUpdate.Margin = New System.Windows.Forms.Padding(1)
        Me.LabelLastUIUpdate.Name = "LabelLastUIUpdate"
        Me.LabelLastUIUpdate.Size = New System.Drawing.Size(740, 28)
        Me.LabelLastUIUpdate.TabIndex = 97
        Me.LabelLastUIUpdate.Text = "UI Update um ..."
        Me.LabelLastUIUpdate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TimerUI
        '
        Me.TimerUI.Enabled = True
        Me.TimerUI.Interval = 5000
        '
        'TimerCommands
        '
        Me.TimerCommands.Interval = 21000
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelTimerCommands, Me.ToolStripStatusLabelCommandsCnt})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 739)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1008, 22)
        Me.StatusStrip1.TabIndex = 98
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabelTimerCommands
        '
        Me.ToolStripStatusLabelTimerCommands.Name = "ToolStripStatusLabelTimerCommands"
        Me.ToolStripStatusLabelTimerCommands.Size = New System.Drawing.Size(200, 17)
        Me.ToolStripStatusLabelTimerCommands.Text = "Letzte Prüfung für Commands um ..."
        '
        'ToolStripStatusLabelCommandsCnt
        '
        Me.ToolStripStatusLabelCommandsCnt.Name = "ToolStripStatusLabelCommandsCnt"
        Me.ToolStripStatusLabelCommandsCnt.Size = New System.Drawing.Size(81, 17)
        Me.ToolStripStatusLabelCommandsCnt.Text = "Commands: 0"
        '
        'TextBoxWebOrderURL
        '
        Me.TextBoxWebOrderURL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxWebOrderURL.Location = New System.Drawing.Point(133, 3)
        Me.TextBoxWebOrderURL.Name = "TextBoxWebOrderURL"
        Me.TextBoxWebOrderURL.Size = New System.Drawing.Size(736, 26)
        Me.TextBoxWebOrderURL.TabIndex = 99
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 20)
        Me.Label5.TabIndex = 100
        Me.Label5.Text = "WebOrder URL:"
        '
        'ButtonWebOrder1
        '
        Me.ButtonWebOrder1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonWebOrder1.Location = New System.Drawing.Point(872, 0)
        Me.ButtonWebOrder1.Margin = New System.Windows.Forms.Padding(0)
        Me.ButtonWebOrder1.Name = "ButtonWebOrder1"
        Me.ButtonWebOrder1.Size = New System.Drawing.Size(128, 30)
        Me.ButtonWebOrder1.TabIndex = 101
        Me.ButtonWebOrder1.Text = "Öffne "
        Me.ButtonWebOrder1.UseVisualStyleBackColor = True
        '
        'TimerSlowDownTimerCommands
        '
        Me.TimerSlowDownTimerCommands.Enabled = True
        Me.TimerSlowDownTimerCommands.Interval = 300000
        '
        'UcMqttSubscriber1
        '
        Me.TableLayoutPanel5.SetColumnSpan(Me.UcMqttSubscriber1, 2)
        Me.UcMqttSubscriber1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcMqttSubscriber1.Location = New System.Drawing.Point(131, 61)
        Me.UcMqttSubscriber1.Margin = New System.Windows.Forms.Padding(1)
        Me.UcMqttSubscriber1.Name = "UcMqttSubscriber1"
        Me.UcMqttSubscriber1.Size = New System.Drawing.Size(868, 28)
        Me.UcMqttSubscriber1.TabIndex = 102
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel5.ColumnCount = 3
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 14.92537!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 85.07462!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 127.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.Label17, 0, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonWebOrder1, 2, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.CheckBoxAktiv, 2, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxWebOrderURL, 1, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.Label5, 0, 0)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelLastUIUpdate, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.UcMqttSubscriber1, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelMessages, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.Label16, 0, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.Label18, 0, 3)
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(4, 42)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 4
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(1000, 123)
        Me.TableLayoutPanel5.TabIndex = 103
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(3, 60)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 13)
        Me.Label17.TabIndex = 104
        Me.Label17.Text = "MQTT:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(3, 30)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(59, 13)
        Me.Label16.TabIndex = 103
        Me.Label16.Text = "UI Update:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(3, 90)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 13)
        Me.Label18.TabIndex = 105
        Me.Label18.Text = "Nachrichten:"
        '
        'FormExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 761)
        Me.Controls.Add(Me.TableLayoutPanel5)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.TabControlWebOrder)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.FromArgb(CType(CType(45, Byte), Integer), CType(CType(43, Byte), Integer), CType(CType(44, Byte), Integer))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.Name = "FormExport"
        Me.Text = "Datenaustausch für WebOrder Vers. 2024.08.21"
        Me.Controls.SetChildIndex(Me.ButtonSchliessen, 0)
        Me.Controls.SetChildIndex(Me.TabControlWebOrder, 0)
        Me.Controls.SetChildIndex(Me.StatusStrip1, 0)
        Me.Controls.SetChildIndex(Me.TableLayoutPanel5, 0)
        CType(Me.PictureBoxLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlWebOrder.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.PictureBoxHintergrund, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TabPageMarketing.ResumeLayout(False)
        Me.TabPageLog.ResumeLayout(False)
        Me.TabPageLog.PerformLayout()
        Me.TabPageSockets.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnExport As Button
    Friend WithEvents LabelMessages As Label
    Friend WithEvents PictureBoxLogo As PictureBox
    Friend WithEvents ButtonLogoUpload As Button
    Friend WithEvents ButtonWebOrder As Button
    Friend WithEvents TextBoxBaseURL As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents TextBoxMandant As TextBox
    Friend WithEvents TabControlWebOrder As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TimerDownloadOrders As Timer
    Friend WithEvents CheckBoxAktiv As CheckBox
    Friend WithEvents LabelLastUIUpdate As Label
    Friend WithEvents TimerUI As Timer
    Friend WithEvents ButtonTest As Button
    Friend WithEvents ButtonLive As Button
    Friend WithEvents LabelHilfe As Label
    Friend WithEvents PictureBoxHintergrund As PictureBox
    Friend WithEvents HintergrundUpload As Button
    Friend WithEvents TextBoxPAYPAL_APP_ID As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TabPageLog As TabPage
    Friend WithEvents txtLog As TextBox
    Friend WithEvents ArtikelBilderExportieren As Button
    Friend WithEvents ButtonWebOrderKellner As Button
    Friend WithEvents TabPageSockets As TabPage
    Friend WithEvents FormWebSocketTest1 As FormWebSocketTest
    Friend WithEvents TimerCommands As Timer
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents CheckBoxSystemOffen As CheckBox
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents ToolStripStatusLabelTimerCommands As ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabelCommandsCnt As ToolStripStatusLabel
    Friend WithEvents TextBoxEmail As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBoxWebOrderURL As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents ButtonWebOrder1 As Button
    Friend WithEvents TextBoxLiefergebühr As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents TextBoxLieferPLZ As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents TextBoxGutscheinCODE As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents TextBoxGutscheinProzent As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents TextBoxLieferungKostenlosAb As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents TabPageMarketing As TabPage
    Friend WithEvents UcWebOrderMarketing1 As ucWebOrderMarketing
    Friend WithEvents UcWebOrderMarketing2 As ucWebOrderMarketing
    Friend WithEvents TimerSlowDownTimerCommands As Timer
    Friend WithEvents FormWebSocketTest2 As FormWebSocketTest
    Friend WithEvents UcMqttSubscriber1 As ucMqttSubscriber
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel5 As TableLayoutPanel
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label18 As Label
End Class
End Namespace
