' Builds the XML export of master data for the web-order side. Extract loads several tables
' through typed table adapters into one WebOrderData set and replaces every article price with its
' "Zustellung" price. It then adds logo, background and, optionally, product images as Base64
' media rows, writes the set to a file and returns a readable summary.
' ResizeAndConvertFileToBase64 shrinks large pictures with ResizeImage and stores the smaller copy
' next to the original before encoding it. The settings and preise fields are module-wide, so each
' Extract reuses them and re-initialises preise with the current connection string.
Imports System.IO
Imports System.Drawing.Imaging
Imports System.ServiceModel
Imports System.Xml
Imports IntraSell_DLL
Imports IntraSell_Net_Web_Data_DLL

Namespace IntraSell_Net_Web_Data

Public Module ModuleIntraSellData

    Dim settings As New ClassSettings()
    Dim preise As New IntraSell_DLL.IntraSellPreise()

    Public Function Extract(Optional ExportDateiname As String = "export.xml", Optional ExportImages As Boolean = False) As String

        ' Every adapter below gets this same connection string, replacing whatever it was created
        ' with.
        Dim connString As String = settings.Read("intrasell_daten_2_ConnectionString")
        Dim info As String = ""

        preise.Init(connString)

        Dim wd As New IntraSell_Net_Web_Data_DLL.WebOrderData()
        ' Tables are filled one by one from separate queries, so constraint checks are off to keep
        ' rows from being rejected for keys or relations the filled data does not satisfy.
        wd.EnforceConstraints = False

        ' Ab hier Daten abholen()
        Dim grartikelkatAdapter As New IntraSell_Net_Web_Data_DLL.WebOrderDataTableAdapters.grartikel_kategorienTableAdapter()
        grartikelkatAdapter.Connection.ConnectionString = connString
        grartikelkatAdapter.Fill(wd._grartikel_kategorien)

        Dim grartikelAdapter As New IntraSell_Net_Web_Data_DLL.WebOrderDataTableAdapters.grartikelTableAdapter()
        grartikelAdapter.Connection.ConnectionString = connString
        grartikelAdapter.Fill(wd.grartikel)

        info = wd.grartikel.Count & " Artikel  exportiert." & vbNewLine

        Dim ofvarsAdapter As New IntraSell_Net_Web_Data_DLL.WebOrderDataTableAdapters.ofvarsTableAdapter()
        ofvarsAdapter.Connection.ConnectionString = connString
        ofvarsAdapter.Fill(wd.ofvars)

        Dim grStrassenAdapter As New IntraSell_Net_Web_Data_DLL.WebOrderDataTableAdapters.grstrassenTableAdapter()
        grStrassenAdapter.Connection.ConnectionString = connString
        grStrassenAdapter.Fill(wd.grstrassen)

        info &= wd.grstrassen.Count & " Strassen  exportiert." & vbNewLine

        Dim grZahlungsmethoden As New IntraSell_Net_Web_Data_DLL.WebOrderDataTableAdapters.grzahlungsmethodeTableAdapter()
        grZahlungsmethoden.Connection.ConnectionString = connString
        grZahlungsmethoden.Fill(wd.grzahlungsmethode)

        Dim ofmitarbeiterAdapter As New IntraSell_Net_Web_Data_DLL.WebOrderDataTableAdapters.ofmitarbeiterTableAdapter()
        ofmitarbeiterAdapter.Connection.ConnectionString = connString
        ofmitarbeiterAdapter.Fill(wd.ofmitarbeiter)

        Dim ofadressenAdapter As New IntraSell_Net_Web_Data_DLL.WebOrderDataTableAdapters.ofadressenTableAdapter()
        ofadressenAdapter.Connection.ConnectionString = connString
        ' The argument "Tisch" is passed to this adapter's fill query.
        ofadressenAdapter.Fill(wd.ofadressen, "Tisch")

        ' Für getränke im Fall der Filter:Zustellung die Getränke verteuern:

        For Each grartikelRow As IntraSell_Net_Web_Data_DLL.WebOrderData.grartikelRow In wd.grartikel
            ' -1 is passed as the table number for every article, together with quantity 1 and the
            ' "Zustellung" filter.
            Dim tischNummer As Integer = -1
            grartikelRow.PreisATS = preise.GetPreis(tischNummer, grartikelRow.ArtNr, 1, "Zustellung", Nothing)
            ' Gross = net × (100 + MWST) / 100, rounded to cents with halves away from zero; for
            ' example, net 10 at MWST 20 gives 12.00.
            grartikelRow.PreisATS_Brutto = Math.Round((grartikelRow.PreisATS * (100 + grartikelRow.MWST)) / 100, 2, MidpointRounding.AwayFromZero)
            WriteLog($"Zustellpreis {tischNummer}, {grartikelRow.ArtNr} is {grartikelRow.PreisATS_Brutto}")
        Next

        ' Logo und Hintergrundbild: Speicherin data drinnen abspeichern, um zu wissen wann ein Bild upgedated wurde

        If FunctionsVars.ExistsVarValue("WEBORDER_LOGO_FILENAME") Then
            ' Added only when the variable exists and names an existing file; ArtNr -1 keeps these
            ' rows apart from product images, which carry a real article number.
            If File.Exists(FunctionsVars.VarValue("WEBORDER_LOGO_FILENAME")) Then
                Dim media As WebOrderData.mediaRow = wd.media.NewmediaRow
                media.Name = "WEBORDER_LOGO_FILENAME"
                media.Base64 = ConvertFileToBase64(FunctionsVars.VarValue(media.Name))
                media.ArtNr = -1
                wd.media.Rows.Add(media)
            End If
        End If

        If FunctionsVars.ExistsVarValue("WEBORDER_BACKGROUND_FILENAME") Then
            If File.Exists(FunctionsVars.VarValue("WEBORDER_BACKGROUND_FILENAME")) Then
                Dim media As WebOrderData.mediaRow = wd.media.NewmediaRow
                media.Name = "WEBORDER_BACKGROUND_FILENAME"
                media.Base64 = ConvertFileToBase64(FunctionsVars.VarValue(media.Name))
                media.ArtNr = -1
                wd.media.Rows.Add(media)
            End If
        End If

        Dim lblMediaInfo As String = ""
        Dim mediaCount As Integer = 0

        If ExportImages Then
            ' Produktbilder abholen unter ..\data\produktbilder
            For Each file As String In Directory.EnumerateFiles(GetARTIKEL_BILDER_VERZEICHNIS())
                Try
                    Dim fi As New FileInfo(file)

                    ' Example: "1234.png" gives "1234", which is exported; "1234_small.jpg" from
                    ' the resize step gives "1234_small", which is not numeric, so earlier resized
                    ' copies are skipped.
                    Dim ArtNr As String = fi.Name.Replace(fi.Extension, "")

                    If IsNumeric(ArtNr) Then

                        Dim base64 = ResizeAndConvertFileToBase64(file)

                        ' The limit is on the encoded length: Base64 uses 4 characters per 3
                        ' bytes, so 262144 characters match about 192 KB of encoded file, while
                        ' the message reports the source file's size.
                        If Len(base64) < 256 * 1024 Then
                            Dim media As WebOrderData.mediaRow = wd.media.NewmediaRow
                            media.Name = fi.Name
                            media.Base64 = base64
                            media.ArtNr = Integer.Parse(ArtNr)
                            wd.media.Rows.Add(media)
                            mediaCount += 1
                        Else
                            Dim msg = "Datei " & file & " ist zu gross (" & Math.Round(fi.Length / 1024, 0) & " KB)! 256 Kb ist maximum erlaubt!"
                            lblMediaInfo &= msg & vbNewLine
                            WriteLog(msg)
                        End If
                    End If

                Catch ex As Exception
                    ' A failing picture is logged and skipped; the loop goes on with the next
                    ' file.
                    WriteLog(ex.Message)
                End Try
            Next

            info &= mediaCount & " Bilder  exportiert." & vbNewLine

        End If

        ' An existing file of that name is replaced.
        wd.WriteXml(ExportDateiname)

        info &= "Datei " & ExportDateiname & " wurde erstellt." & vbNewLine
        ' Size warnings for rejected pictures are appended after the counts.
        info &= lblMediaInfo & vbNewLine
        Return info
    End Function

    Function ResizeAndConvertFileToBase64(fileName As String) As String
        Dim sourceImage As Bitmap = New Bitmap(fileName)

        ' Only pictures wider or taller than 640 are shrunk; smaller ones are encoded unchanged in
        ' their own format.
        If sourceImage.Width > 640 Or sourceImage.Height > 640 Then
            Dim original As Bitmap = sourceImage
            sourceImage = CType(ResizeImage(sourceImage, 640), Bitmap)
            ' A Bitmap loaded from a file keeps that file locked, so the original is released once
            ' the resized copy exists.
            original.Dispose()
            ' Example: "12.png" becomes "12_small.png" in the same folder, then the extension is
            ' changed, giving "12_small.jpg"; an earlier copy is overwritten.
            Dim targetName As String = Path.Combine(Path.GetDirectoryName(fileName), Path.GetFileName(fileName).Replace(".", "_small."))

            targetName = Path.ChangeExtension(targetName, ".jpg")

            sourceImage.Save(targetName, ImageFormat.Jpeg)
            sourceImage.Dispose()

            Return ConvertFileToBase64(targetName)
        Else
            sourceImage.Dispose()

            Return ConvertFileToBase64(fileName)
        End If
    End Function

    Public Function ConvertFileToBase64(fileName As String) As String
        ' The whole file is read into memory before encoding.
        Return Convert.ToBase64String(File.ReadAllBytes(fileName))
    End Function

    ''' <summary>
    ''' Keeps the aspect ratio with the longer side at maxSize: with 640, 1280x960 gives 640x480
    ''' and 960x1280 gives 480x640.
    ''' </summary>
    Function ResizeImage(ByVal InputImage As Image, maxSize As Integer) As Image
        Dim newWidth As Integer = maxSize
        ' For 960x1280 with 640: height first becomes 1280 × 640 / 960 ≈ 853.3, which exceeds 640,
        ' so both sides are scaled by 0.75.
        Dim newHeight As Double = (InputImage.Height * maxSize) / InputImage.Width
        If newHeight > maxSize Then
            Dim resizeFactor As Double = maxSize / newHeight
            newWidth = newWidth * resizeFactor
            newHeight = newHeight * resizeFactor
        End If
        Return New Bitmap(InputImage, New Size(newWidth, newHeight))
    End Function

    Public Function GetARTIKEL_BILDER_VERZEICHNIS() As String
        ' When the variable is not set, the folder "produktbilder" under the data path is used.
        Dim s As String = FunctionsVars.VarValue_Default("ARTIKEL_BILDER_VERZEICHNIS", ClassSettings.GetDataPath() & "produktbilder")
        ' Callers expect the trailing separator.
        If Not s.EndsWith(Path.DirectorySeparatorChar) Then
            s += Path.DirectorySeparatorChar
        End If
        Return s
    End Function

End Module

End Namespace
