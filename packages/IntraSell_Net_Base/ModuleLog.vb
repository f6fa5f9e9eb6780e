''' <summary>
''' Logging for the program's windows and classes; writes through IntraSell_DLL.ModuleLog.
''' </summary>
Public Module ModuleLog
    Public Sub Log(text As String)
        IntraSell_DLL.ModuleLog.WriteLog(text)
    End Sub

    Public Sub Log(ex As Exception)
        IntraSell_DLL.ModuleLog.WriteLog(ex)
    End Sub
End Module
