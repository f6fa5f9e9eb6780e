''' <summary>
''' Stores one article from an import. It first works out the net price, then makes sure the named
''' category exists, then inserts the article. When the article's key is already taken, every stored
''' field but the key is overwritten with the new values, and the call is logged. The category has
''' to be stored first, because the article's category number is looked up by name inside the same
''' INSERT.
''' </summary>
Public Module ImportArtikel
    ''' <summary>
    ''' Creates the article with this number, or updates it. Its category is created when missing.
    ''' The price is net unless preisIstBrutto; the gross price follows from the VAT percent.
    ''' </summary>
    Public Sub ImportArtikel(quelle As String, artNr As String, bezeichnung As String, kategorie As String,
                             ekPreis As Decimal, preis As Decimal, mwst As Decimal, ean As String, beschreibung As String,
                             produktAktiv As Boolean, produktAktivOnline As Boolean, bild As String,
                             lagerArtikel As Boolean, preisIstBrutto As Boolean)
        ' A gross price becomes net by taking the VAT out: 12.00 at 20 percent gives 12 * 100 /
        ' 120 = 10.00. A net price passes unchanged.
        Dim netto As Decimal = If(preisIstBrutto, preis * 100 / (100 + mwst), preis)
        ' INSERT IGNORE skips a row that clashes with a key instead of failing, so a category
        ' already there stays as it is.
        Dim katCmd As New MySqlCommand("INSERT IGNORE INTO grartikel_kategorien (Name) VALUES (@Name)")
        katCmd.Parameters.AddWithValue("Name", kategorie)
        RunSQL(katCmd)

        ' The subquery turns the category name into its Nummer. It gives NULL when no category has
        ' that name, and MySQL raises an error when more than one has it.
        Dim cmd As New MySqlCommand("INSERT INTO grartikel (ArtNr, Bezeichnung, Beschreibung, ArtKatNr, EKPreis, PreisATS, PreisATS_Brutto, MWST, EAN, Bild, ProduktAktiv, ProduktAktivOnline, Lagerartikel, Quelle) " &
            "VALUES (@ArtNr, @Bezeichnung, @Beschreibung, (SELECT Nummer FROM grartikel_kategorien WHERE Name = @Kategorie), @EKPreis, @PreisATS, @PreisATS_Brutto, @MWST, @EAN, @Bild, @ProduktAktiv, @ProduktAktivOnline, @Lagerartikel, @Quelle) " &
            "ON DUPLICATE KEY UPDATE Bezeichnung = VALUES(Bezeichnung), Beschreibung = VALUES(Beschreibung), ArtKatNr = VALUES(ArtKatNr), EKPreis = VALUES(EKPreis), PreisATS = VALUES(PreisATS), " &
            "PreisATS_Brutto = VALUES(PreisATS_Brutto), MWST = VALUES(MWST), EAN = VALUES(EAN), Bild = VALUES(Bild), ProduktAktiv = VALUES(ProduktAktiv), ProduktAktivOnline = VALUES(ProduktAktivOnline), " &
            "Lagerartikel = VALUES(Lagerartikel), Quelle = VALUES(Quelle)")
        With cmd.Parameters
            ' CInt throws for text that is not a number, and the category has already been stored
            ' by then.
            .AddWithValue("ArtNr", CInt(artNr))
            .AddWithValue("Bezeichnung", bezeichnung)
            .AddWithValue("Beschreibung", beschreibung)
            .AddWithValue("Kategorie", kategorie)
            .AddWithValue("EKPreis", ekPreis)
            .AddWithValue("PreisATS", netto)
            ' The gross is worked out again from the unrounded net and rounded to cents, half away
            ' from zero: a gross input of 12.10 at 20 percent gives a net of 10.0833…, and
            ' 10.0833… * 120 / 100 rounds back to 12.10.
            .AddWithValue("PreisATS_Brutto", Math.Round(netto * (100 + mwst) / 100, 2, MidpointRounding.AwayFromZero))
            .AddWithValue("MWST", mwst)
            .AddWithValue("EAN", ean)
            .AddWithValue("Bild", bild)
            .AddWithValue("ProduktAktiv", produktAktiv)
            .AddWithValue("ProduktAktivOnline", produktAktivOnline)
            .AddWithValue("Lagerartikel", lagerArtikel)
            .AddWithValue("Quelle", quelle)
        End With
        RunSQL(cmd)
        ' The logged price is the one passed in, so it may be the gross.
        WriteLog("ImportArtikel " & artNr & " " & bezeichnung & " " & preis)
    End Sub
End Module
