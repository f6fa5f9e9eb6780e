Public Module ModuleMessages
    ''' <summary>
    ''' Logs the error. With logOnly False the user also sees it in a message box; background
    ''' callers leave it True.
    ''' </summary>
    Public Sub HandleAppError(ex As Exception, Optional text As String = Nothing, Optional logOnly As Boolean = True)
        Dim msg As String = If(String.IsNullOrEmpty(text), ex.Message, text & ": " & ex.Message)
        WriteLog(If(text, "Fehler") & " " & ex.ToString)
        If Not logOnly Then
            MsgBox(msg, MsgBoxStyle.Critical)
        End If
    End Sub
End Module
