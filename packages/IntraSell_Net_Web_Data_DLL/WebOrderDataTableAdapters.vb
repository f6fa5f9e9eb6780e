Namespace WebOrderDataTableAdapters
    ''' <summary>
    ''' Fills a table of WebOrderData from the database table of the same name; the caller sets
    ''' Connection.ConnectionString first.
    ''' </summary>
    Public MustInherit Class WebOrderTableAdapter
        ''' <summary>
        ''' Starts without a connection string. The data adapter opens a closed connection for each
        ''' Fill and closes it again afterwards.
        ''' </summary>
        Public ReadOnly Property Connection As New MySqlConnection
        Private ReadOnly selectSql As String

        Protected Sub New(selectSql As String)
            Me.selectSql = selectSql
        End Sub

        ''' <summary>
        ''' Fills with the subclass's SELECT and returns the number of rows added. Rows are added to
        ''' those already in the table, and since the WebOrderData tables have no primary key, a
        ''' second Fill doubles them.
        ''' </summary>
        Public Function Fill(table As DataTable) As Integer
            Return Fill(table, New MySqlCommand(selectSql, Connection))
        End Function

        ''' <summary>
        ''' Runs any command on this adapter's connection. The data adapter is disposed after the
        ''' Fill, while the filled rows stay in the table.
        ''' </summary>
        Protected Function Fill(table As DataTable, cmd As MySqlCommand) As Integer
            Using adapter As New MySqlDataAdapter(cmd)
                Return adapter.Fill(table)
            End Using
        End Function
    End Class

    ''' <summary>
    ''' Each subclass only supplies its SELECT, whose columns match the table of the same name in
    ''' WebOrderData.
    ''' </summary>
    Public Class grartikel_kategorienTableAdapter
        Inherits WebOrderTableAdapter
        Public Sub New()
            MyBase.New("SELECT Nummer, Name FROM grartikel_kategorien")
        End Sub
    End Class

    ''' <summary>
    ''' The articles sold online (ProduktAktivOnline).
    ''' </summary>
    Public Class grartikelTableAdapter
        Inherits WebOrderTableAdapter
        Public Sub New()
            MyBase.New("SELECT ArtNr, Bezeichnung, Beschreibung, ArtKatNr, PreisATS, PreisATS_Brutto, MWST, Bild FROM grartikel WHERE ProduktAktivOnline = 1")
        End Sub
    End Class

    Public Class ofvarsTableAdapter
        Inherits WebOrderTableAdapter
        Public Sub New()
            MyBase.New("SELECT Name, Wert FROM ofvars")
        End Sub
    End Class

    Public Class grstrassenTableAdapter
        Inherits WebOrderTableAdapter
        Public Sub New()
            MyBase.New("SELECT IDNR, Strasse, PLZ, Ort FROM grstrassen")
        End Sub
    End Class

    Public Class grzahlungsmethodeTableAdapter
        Inherits WebOrderTableAdapter
        Public Sub New()
            MyBase.New("SELECT Nummer, Methode FROM grzahlungsmethode")
        End Sub
    End Class

    Public Class ofmitarbeiterTableAdapter
        Inherits WebOrderTableAdapter
        Public Sub New()
            MyBase.New("SELECT Nummer, Name FROM ofmitarbeiter")
        End Sub
    End Class

    Public Class ofadressenTableAdapter
        Inherits WebOrderTableAdapter
        Public Sub New()
            MyBase.New("SELECT IDNR, Art, Name FROM ofadressen")
        End Sub

        ''' <summary>
        ''' The addresses of one kind, such as "Tisch" for the tables.
        ''' </summary>
        Public Overloads Function Fill(table As DataTable, art As String) As Integer
            ' Same columns as the constructor's SELECT, narrowed to one Art passed as a parameter.
            ' Rows of other kinds already in the table stay.
            Dim cmd As New MySqlCommand("SELECT IDNR, Art, Name FROM ofadressen WHERE Art = @Art", Connection)
            cmd.Parameters.AddWithValue("Art", art)
            Return Fill(table, cmd)
        End Function
    End Class
End Namespace
