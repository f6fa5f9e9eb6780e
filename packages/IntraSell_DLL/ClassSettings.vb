''' <summary>
''' Settings of this installation: lines "key=value" in settings.ini of the data folder.
''' </summary>
Public Class ClassSettings
    Private Const FILE_NAME As String = "settings.ini"

    ''' <summary>
    ''' The data folder beside the program, with its trailing separator.
    ''' </summary>
    Public Shared Function GetDataPath() As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data") & Path.DirectorySeparatorChar
    End Function

    Private Function Load() As Dictionary(Of String, String)
        Dim values As New Dictionary(Of String, String)
        If File.Exists(GetDataPath() & FILE_NAME) Then
            For Each line As String In File.ReadAllLines(GetDataPath() & FILE_NAME)
                Dim i As Integer = line.IndexOf("=")
                If i > 0 Then values(line.Substring(0, i).Trim) = line.Substring(i + 1).Trim
            Next
        End If
        Return values
    End Function

    ''' <summary>
    ''' Empty text when the key is missing.
    ''' </summary>
    Public Function Read(key As String) As String
        Dim values = Load()
        Return If(values.ContainsKey(key), values(key), "")
    End Function

    ''' <summary>
    ''' Throws when the key is missing or holds no Boolean.
    ''' </summary>
    Public Function ReadBoolean(key As String) As Boolean
        Return CBool(Read(key))
    End Function

    Public Sub Write(key As String, value As String)
        Dim values = Load()
        values(key) = value
        File.WriteAllLines(GetDataPath() & FILE_NAME, values.Select(Function(kv) kv.Key & "=" & kv.Value))
    End Sub
End Class
