Imports System.Drawing.Imaging
Imports IntraSell_Net_Web_Data_DLL

''' <summary>
''' Catalog export and upload, product images, logo.
''' </summary>
<Collection("App")>
Public Class ExportTests
    Private ReadOnly app As AppFixture

    Public Sub New(app As AppFixture)
        Me.app = app
        Reset()
    End Sub

    ''' <summary>
    ''' The export files are read back into the typed WebOrderData dataset, so the tests check
    ''' tables and columns rather than raw XML.
    ''' </summary>
    Private Shared Function ReadExport(file As String) As WebOrderData
        Dim data As New WebOrderData
        data.ReadXml(file)
        Return data
    End Function

    <Fact>
    Public Sub ExportAndUploadSendsOnlineArticlesAtGrossDeliveryPricesAndTheLayouts()
        ' Article 11 is not active online, so only 10 and 12 should be exported.
        Sql("INSERT INTO grartikel (ArtNr, Bezeichnung, PreisATS, MWST, ProduktAktivOnline) VALUES (10, 'Pizza', 5, 20, 1), (11, 'Intern', 1, 20, 0), (12, 'Cola', 2, 10, 1)")
        ' Article 10 gets its Zustellung price 3.4375 as net, giving 3.4375 × 1.2 = 4.125,
        ' expected as 4.13; article 12 only has a Haus price, so it keeps its base 2, giving 2 ×
        ' 1.1 = 2.2 gross.
        Sql("INSERT INTO grartikel_preise VALUES (10, 'Zustellung', 3.4375), (12, 'Haus', 9)")
        Sql("INSERT INTO grstrassen (Strasse, PLZ, Ort) VALUES ('Hauptstraße', '1010', 'Wien')")
        ' Only the Tisch address is expected in the export, not the Kunde entry.
        Sql("INSERT INTO ofadressen (Art, Name) VALUES ('Tisch', 'Tisch 1'), ('Kunde', 'Anna')")
        Dim layout = ClassSettings.GetDataPath() & "layout_start.xml"
        ' The layout file is deleted in Finally so it is not uploaded by later tests that share
        ' the data path.
        File.WriteAllText(layout, "<layout>Start</layout>")
        Try
            app.Run(Sub() Raise(app.Form.btnExport, "OnClick"))
        Finally
            File.Delete(layout)
        End Try

        Dim export = ReadExport("export.xml")
        Dim prices = export.grartikel.ToDictionary(Function(a) a.ArtNr, Function(a) {a.PreisATS, a.PreisATS_Brutto})
        Assert.Equal({10, 12}, prices.Keys.OrderBy(Function(k) k))
        Assert.Equal({3.4375D, 4.13D}, prices(10))
        Assert.Equal({2D, 2.2D}, prices(12))
        Assert.Equal("Tisch 1", export.ofadressen.Single()("Name"))
        Assert.Equal(1, export.grstrassen.Count)
        Assert.Contains("T1", export.ofvars.Select(Function(v) v("Wert")))
        ' UploadCatalog at the service stores newCatalog as given, so equal text shows the whole
        ' export.xml was sent unchanged.
        Assert.Equal(File.ReadAllText("export.xml"), StandInText("catalog.xml"))
        Assert.Equal("<layout>Start</layout>", StandInText("files/layout_start.xml"))
        Assert.StartsWith("2 Artikel  exportiert." & vbNewLine & "1 Strassen  exportiert.", app.Run(Function() app.Form.LabelHilfe.Text))
    End Sub

    <Fact>
    Public Sub ProductImagesAreResizedReportedOrSkippedAndUploaded()
        Dim folder = ClassSettings.GetDataPath() & "produkt.bilder"
        SetVarValue("ARTIKEL_BILDER_VERZEICHNIS", folder)
        Directory.CreateDirectory(folder)
        Try
            ' 1280×960 should shrink to 640×480; the 600×600 random noise is expected to be
            ' reported as too big; the 20×20 image goes through; logo.png in the same folder is
            ' not expected among the article images.
            Using big As New Bitmap(1280, 960), noise As New Bitmap(600, 600), small As New Bitmap(20, 20)
                ' A fixed seed gives the same noise on every run, so the size check behaves the
                ' same each time.
                Dim random As New Random(1)
                For x = 0 To 599
                    For y = 0 To 599
                        noise.SetPixel(x, y, Color.FromArgb(random.Next(256), random.Next(256), random.Next(256)))
                    Next
                Next
                big.Save(Path.Combine(folder, "12.png"), ImageFormat.Png)
                noise.Save(Path.Combine(folder, "13.png"), ImageFormat.Png)
                small.Save(Path.Combine(folder, "14.png"), ImageFormat.Png)
                small.Save(Path.Combine(folder, "logo.png"), ImageFormat.Png)
            End Using
            app.Run(Sub() Raise(app.Form.ArtikelBilderExportieren, "OnClick"))

            Dim media = ReadExport("ExportMedia.xml").media.ToDictionary(Function(m) m.Name)
            Assert.Equal({"12.png", "14.png"}, media.Keys.OrderBy(Function(k) k))
            Assert.Equal(12, media("12.png").ArtNr)
            ' The media entry carries the resized 12_small.jpg written next to the source, not the
            ' original PNG.
            Assert.Equal(Convert.ToBase64String(File.ReadAllBytes(Path.Combine(folder, "12_small.jpg"))), media("12.png").Base64)
            Using resized As New Bitmap(Path.Combine(folder, "12_small.jpg"))
                Assert.Equal(New Size(640, 480), resized.Size)
            End Using
            Dim hilfe = app.Run(Function() app.Form.LabelHilfe.Text)
            Assert.Contains("2 Bilder  exportiert.", hilfe)
            Assert.Contains("13.png ist zu gross", hilfe)
            ' The service base64-decodes newCatalog before writing media.xml, so equal bytes show
            ' the file was sent base64-encoded and whole.
            Assert.Equal(File.ReadAllBytes("ExportMedia.xml"), File.ReadAllBytes(Path.Combine(StandIn, "media.xml")))
            Assert.Contains("Bilder Daten erfolgreich upgeloadet!", app.Run(Function() app.Form.LabelMessages.Text))
        Finally
            ' Deleting recursively also removes the _small.jpg files the export created.
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub LogoIsShownAndExportedAsMediaWithArtNrMinusOne()
        ' A full path is used because ImageLocation is compared with it as a string.
        Dim logo = Path.GetFullPath("logo.png")
        Using image As New Bitmap(200, 70)
            image.Save(logo, ImageFormat.Png)
        End Using
        SetVarValue("WEBORDER_LOGO_FILENAME", logo)
        app.Run(Sub() app.Form.LadeDaten())
        Assert.Equal(logo, app.Run(Function() app.Form.PictureBoxLogo.ImageLocation))

        ModuleIntraSellData.Extract("export.xml")
        Dim media = ReadExport("export.xml").media.Single()
        ' The logo goes out as a media row named after its setting, with ArtNr -1 and the logo
        ' file's own bytes.
        Assert.Equal({"WEBORDER_LOGO_FILENAME", "-1", Convert.ToBase64String(File.ReadAllBytes(logo))}, {media.Name, media.ArtNr.ToString, media.Base64})
    End Sub

    <Theory>
    <InlineData(1280, 960, 640, 480)>
    <InlineData(960, 1280, 480, 640)>
    Public Sub ResizeImageKeepsTheAspectWithTheLongerSideAt640(width As Integer, height As Integer, newWidth As Integer, newHeight As Integer)
        ' Scaling so the longer side is 640 means a factor of 0.5 in both cases: 1280×960 becomes
        ' 640×480, and 960×1280 becomes 480×640.
        Using source As New Bitmap(width, height), resized = ModuleIntraSellData.ResizeImage(source, 640)
            Assert.Equal(New Size(newWidth, newHeight), resized.Size)
        End Using
    End Sub
End Class
