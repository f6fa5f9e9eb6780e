Imports System.IO
Imports IntraSell_DLL

Public Module ModuleImportVorgang
    ''' <summary>
    ''' Imports an order file of the web order service: a WebOrderData XML with one buchvorgang and
    ''' its buchvorgang_artikel lines. The order is stored as type AU with the next Nummer; Woher is
    ''' "&lt;quelle&gt;:orderid:&lt;file name&gt;". Throws for a file it can't read.
    ''' </summary>
    Public Function ImportFile(file As String, quelle As String) As WebOrderData.buchvorgangRow
        Dim wd As New WebOrderData
        ' With IgnoreSchema any inline schema is skipped, and only data fitting the tables and
        ' columns WebOrderData already defines is read.
        wd.ReadXml(file, XmlReadMode.IgnoreSchema)
        ' Exactly one order is accepted; none or several throws before anything is written.
        If wd.buchvorgang.Count <> 1 Then Throw New InvalidDataException(file & " enthält keine Bestellung.")
        Dim vorgang As WebOrderData.buchvorgangRow = wd.buchvorgang.First
        vorgang.Typ = "AU"
        vorgang.Woher = quelle & ":orderid:" & Path.GetFileName(file)
        If IsDBNull(vorgang("Datum")) Then vorgang("Datum") = Now
        ' A sum of 2 × 3.50 plus 1 × 4.00 gives 11.00. A line with an empty Stk or Preis throws,
        ' since Field(Of Decimal) can't hold DBNull.
        vorgang("Summe") = wd.buchvorgang_artikel.Sum(Function(r) r.Field(Of Decimal)("Stk") * r.Field(Of Decimal)("Preis"))

        ' If any insert throws, the transaction is disposed without Commit and rolled back, so no
        ' order is left without its lines.
        Using conn As MySqlConnection = GetConnection(), tr As MySqlTransaction = conn.BeginTransaction()
            ' The highest number of this type plus one: 41 gives 42, and no order yet gives 1. FOR
            ' UPDATE locks the rows read until the transaction ends.
            Dim cmd As New MySqlCommand("SELECT COALESCE(MAX(Nummer), 0) + 1 FROM buchVorgang WHERE Typ = @Typ FOR UPDATE", conn, tr)
            cmd.Parameters.AddWithValue("Typ", vorgang.Typ)
            vorgang.Nummer = CInt(cmd.ExecuteScalar())
            Insert("buchVorgang", vorgang, conn, tr)
            ' Lines are numbered 1, 2, 3 in file order, replacing the file's Typ, Nummer and
            ' Zeile.
            Dim zeile As Integer = 0
            For Each line As DataRow In wd.buchvorgang_artikel
                zeile += 1
                line("Typ") = vorgang.Typ
                line("Nummer") = vorgang.Nummer
                line("Zeile") = zeile
                Insert("buchVorgang_artikel", line, conn, tr)
            Next
            tr.Commit()
        End Using
        WriteLog("ImportFile " & file & ": " & vorgang.Typ & " " & vorgang.Nummer)
        Return vorgang
    End Function

    ''' <summary>
    ''' Every column of the row's table is written under the same name, empty fields as DBNull, so
    ''' each must exist in the database table. Only the values go as parameters.
    ''' </summary>
    Private Sub Insert(table As String, row As DataRow, conn As MySqlConnection, tr As MySqlTransaction)
        Dim columns = row.Table.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray()
        Dim cmd As New MySqlCommand("INSERT INTO " & table & " (" & String.Join(", ", columns) & ") VALUES (@" & String.Join(", @", columns) & ")", conn, tr)
        For Each column As String In columns
            cmd.Parameters.AddWithValue(column, row(column))
        Next
        cmd.ExecuteNonQuery()
    End Sub
End Module
