Imports System.Text

''' <summary>
''' Daily report of the orders (buchVorgang) as CSV text.
''' </summary>
Public Class Tagesbericht
    ''' <summary>
    ''' Passing Nothing leaves the Integer? without a value, so no employee filter is added and
    ''' every order in the range is listed.
    ''' </summary>
    Public Shared Function DatenInTextformVorbereiten(von As Date, bis As Date) As String
        Return Schreiben(von, bis, Nothing, "tagesbericht.csv")
    End Function

    ''' <summary>
    ''' The number goes into the file name, so for example employee 7 writes
    ''' tagesbericht_mitarbeiter_7.csv. Each employee's report therefore overwrites only its own
    ''' file.
    ''' </summary>
    Public Shared Function DatenInTextformVorbereitenMitarbeiter(von As Date, bis As Date, mitarbeiter As Integer) As String
        Return Schreiben(von, bis, mitarbeiter, "tagesbericht_mitarbeiter_" & mitarbeiter & ".csv")
    End Function

    ''' <summary>
    ''' The orders from von up to bis, one a line, and their sum; written to the working folder.
    ''' Returns the file's name.
    ''' </summary>
    Private Shared Function Schreiben(von As Date, bis As Date, mitarbeiter As Integer?, dateiname As String) As String
        ' The range is half-open: bis itself is excluded. To cover one whole day, pass the
        ' following midnight as bis.
        Dim sql As String = "SELECT Typ, Nummer, Datum, Woher, TransportMethode, Mitarbeiter, Summe FROM buchVorgang WHERE Datum >= @Von AND Datum < @Bis"
        If mitarbeiter.HasValue Then sql &= " AND Mitarbeiter = @Mitarbeiter"
        Dim tab As DataTable = Lesen(sql & " ORDER BY Datum, Nummer", von, bis, mitarbeiter)
        Dim text As New StringBuilder("Typ;Nummer;Datum;Woher;TransportMethode;Mitarbeiter;Summe" & vbCrLf)
        Dim summe As Decimal = 0
        For Each row As DataRow In tab.Rows
            ' ItemArray follows the SELECT column order, so each line lines up with the header. A
            ' DBNull field comes out as an empty field.
            text.AppendLine(String.Join(";", row.ItemArray))
            If Not IsDBNull(row("Summe")) Then summe += CDec(row("Summe"))
        Next
        ' The footer has seven fields, like the header: the row count sits under Nummer, and the
        ' total sits under Summe. For example, three orders of 10, 20 and 15.50 give
        ' Summe;3;;;;;45.50.
        text.AppendLine("Summe;" & tab.Rows.Count & ";;;;;" & summe)
        ' The relative name resolves against the current working directory, and an existing file
        ' is overwritten.
        File.WriteAllText(dateiname, text.ToString)
        Return Path.GetFullPath(dateiname)
    End Function

    ''' <summary>
    ''' Lesen binds all three parameters whether or not the SQL names them. Umsatzbericht, for
    ''' instance, passes no Mitarbeiter.
    ''' </summary>
    Friend Shared Function Lesen(sql As String, von As Date, bis As Date, Optional mitarbeiter As Integer? = Nothing) As DataTable
        Dim cmd As New MySqlCommand(sql)
        cmd.Parameters.AddWithValue("Von", von)
        cmd.Parameters.AddWithValue("Bis", bis)
        cmd.Parameters.AddWithValue("Mitarbeiter", mitarbeiter)
        Dim tab As DataTable = OpenRecordsetInMemory(cmd)
        ' OpenRecordsetInMemory has already logged the error and returned Nothing. Throwing here
        ' stops callers from iterating a missing table.
        If tab Is Nothing Then Throw New InvalidOperationException("Bericht: die Datenbank antwortet nicht.")
        Return tab
    End Function
End Class

''' <summary>
''' Revenue report as an HTML page: orders and sum per day, and the total.
''' </summary>
Public Class Umsatzbericht
    Public Shared Function DatenAlsHTMLVorbereiten(von As Date, bis As Date) As String
        ' COALESCE turns a day whose Summe values are all null into 0, so the CDec in the loop
        ' below never meets DBNull.
        Dim tab As DataTable = Tagesbericht.Lesen("SELECT DATE(Datum) AS Tag, COUNT(*) AS Anzahl, COALESCE(SUM(Summe), 0) AS Umsatz FROM buchVorgang " &
                                                 "WHERE Datum >= @Von AND Datum < @Bis GROUP BY DATE(Datum) ORDER BY Tag", von, bis)
        Dim html As New StringBuilder("<html><head><meta charset=""utf-8""><title>Umsatzbericht</title></head><body>")
        html.Append($"<h1>Umsatzbericht {von:d} - {bis:d}</h1><table border=""1""><tr><th>Tag</th><th>Vorgänge</th><th>Umsatz</th></tr>")
        Dim anzahl As Integer = 0
        Dim umsatz As Decimal = 0
        For Each row As DataRow In tab.Rows
            html.Append($"<tr><td>{CDate(row("Tag")):d}</td><td>{row("Anzahl")}</td><td>{CDec(row("Umsatz")):N2}</td></tr>")
            ' The totals are added up from the per-day rows, so the footer always equals the sum
            ' of the shown lines. For example, days with 4 and 6 orders totalling 120.00 and 80.50
            ' give 10 and 200.50.
            anzahl += CInt(row("Anzahl"))
            umsatz += CDec(row("Umsatz"))
        Next
        html.Append($"<tr><th>Summe</th><th>{anzahl}</th><th>{umsatz:N2}</th></tr></table></body></html>")
        ' The fixed name in the working directory means each call replaces the previous report.
        File.WriteAllText("umsatzbericht.html", html.ToString)
        Return Path.GetFullPath("umsatzbericht.html")
    End Function
End Class
