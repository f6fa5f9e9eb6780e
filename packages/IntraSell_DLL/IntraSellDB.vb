''' <summary>
''' The program's database, here for the orders (buchVorgang).
''' </summary>
Public Class IntraSellDB
    Public ReadOnly Property vorgang As New Vorgang

    ''' <summary>
    ''' Throws when the database can't be reached.
    ''' </summary>
    Public Sub Init(connectionString As String)
        Using conn As New MySqlConnection(connectionString)
            conn.Open()
        End Using
        vorgang.ConnectionString = connectionString
    End Sub
End Class

Public Class Vorgang
    Friend Property ConnectionString As String

    ''' <summary>
    ''' A property of an order, read from the buchVorgang column of that name, such as Zustellzeit;
    ''' empty text when it holds none.
    ''' </summary>
    Public Function GetVorgangEigenschaft(typ As String, nummer As Integer, name As String) As String
        Using conn As New MySqlConnection(ConnectionString)
            conn.Open()
            Dim cmd As New MySqlCommand("SELECT `" & name.Replace("`", "``") & "` FROM buchVorgang WHERE Typ = @Typ AND Nummer = @Nummer", conn)
            cmd.Parameters.AddWithValue("Typ", typ)
            cmd.Parameters.AddWithValue("Nummer", nummer)
            Dim value As Object = cmd.ExecuteScalar()
            Return If(value Is Nothing OrElse IsDBNull(value), "", value.ToString)
        End Using
    End Function
End Class
