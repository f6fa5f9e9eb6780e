Public Class IntraSellPreise
    Private connectionString As String

    Public Sub Init(connectionString As String)
        Me.connectionString = connectionString
    End Sub

    ''' <summary>
    ''' The article's price in the named price list (grartikel_preise), else its base price
    ''' PreisATS, times the quantity. The table number and the last argument don't change it here.
    ''' </summary>
    Public Function GetPreis(tischNummer As Integer, artNr As Integer, menge As Decimal, preisliste As String, Optional kunde As Object = Nothing) As Decimal
        Using conn As New MySqlConnection(connectionString)
            conn.Open()
            Dim cmd As New MySqlCommand("SELECT COALESCE((SELECT Preis FROM grartikel_preise WHERE ArtNr = @ArtNr AND Preisliste = @Preisliste), PreisATS) FROM grartikel WHERE ArtNr = @ArtNr", conn)
            cmd.Parameters.AddWithValue("ArtNr", artNr)
            cmd.Parameters.AddWithValue("Preisliste", preisliste)
            Dim preis As Object = cmd.ExecuteScalar()
            If preis Is Nothing OrElse IsDBNull(preis) Then Return 0D
            Return CDec(preis) * menge
        End Using
    End Function
End Class
