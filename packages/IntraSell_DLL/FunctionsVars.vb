''' <summary>
''' Program variables in the table ofvars (Name, Wert), and the database helpers the program
''' shares. The connection string comes from the settings file.
''' </summary>
Public Module FunctionsVars

    Public Function GetConnection() As MySqlConnection
        Dim conn As New MySqlConnection(New ClassSettings().Read("intrasell_daten_2_ConnectionString"))
        conn.Open()
        Return conn
    End Function

    ''' <summary>
    ''' The rows of the query, or Nothing when the database can't answer; the error is logged.
    ''' </summary>
    Public Function OpenRecordsetInMemory(cmd As MySqlCommand) As DataTable
        Try
            Using conn As MySqlConnection = GetConnection()
                cmd.Connection = conn
                Dim tab As New DataTable
                Using adapter As New MySqlDataAdapter(cmd)
                    adapter.Fill(tab)
                End Using
                Return tab
            End Using
        Catch ex As Exception
            WriteLog("OpenRecordsetInMemory " & cmd.CommandText & ": " & ex.Message)
            Return Nothing
        End Try
    End Function

    Public Function RunSQL(cmd As MySqlCommand) As Integer
        Using conn As MySqlConnection = GetConnection()
            cmd.Connection = conn
            Return cmd.ExecuteNonQuery()
        End Using
    End Function

    ''' <summary>
    ''' The first value of the first row, Nothing when there is none.
    ''' </summary>
    Public Function FirstRow(sql As String) As String
        Dim tab As DataTable = OpenRecordsetInMemory(New MySqlCommand(sql))
        If tab Is Nothing OrElse tab.Rows.Count = 0 OrElse IsDBNull(tab.Rows(0)(0)) Then Return Nothing
        Return tab.Rows(0)(0).ToString
    End Function

    Private Function VarCommand(sql As String, name As String) As MySqlCommand
        Dim cmd As New MySqlCommand(sql)
        cmd.Parameters.AddWithValue("Name", name)
        Return cmd
    End Function

    ''' <summary>
    ''' The stored value, Nothing when the variable is missing.
    ''' </summary>
    Private Function StoredValue(name As String) As String
        Dim tab As DataTable = OpenRecordsetInMemory(VarCommand("SELECT Wert FROM ofvars WHERE Name = @Name", name))
        If tab Is Nothing OrElse tab.Rows.Count = 0 Then Return Nothing
        Return tab.Rows(0)("Wert").ToString
    End Function

    ''' <summary>
    ''' Empty text when the variable is missing.
    ''' </summary>
    Public Function VarValue(name As String) As String
        Return If(StoredValue(name), "")
    End Function

    Public Function ExistsVarValue(name As String) As Boolean
        Return StoredValue(name) IsNot Nothing
    End Function

    Public Sub SetVarValue(name As String, value As String)
        Dim cmd As MySqlCommand = VarCommand("REPLACE INTO ofvars (Name, Wert) VALUES (@Name, @Wert)", name)
        cmd.Parameters.AddWithValue("Wert", value)
        RunSQL(cmd)
    End Sub

    ''' <summary>
    ''' The stored value; when there is none, the default is stored and returned.
    ''' </summary>
    Public Function VarValue_Default(name As String, defaultValue As String) As String
        Dim value As String = StoredValue(name)
        If value IsNot Nothing Then Return value
        SetVarValue(name, defaultValue)
        Return defaultValue
    End Function
End Module
