Public Module ModuleFiles
    ''' <summary>
    ''' The files of the folder with that extension (given without its dot), with the subfolders'
    ''' ones when recursive.
    ''' </summary>
    Public Function ListFilesInFolder(folder As String, recursive As Boolean, extension As String) As String()
        Return Directory.GetFiles(folder, "*." & extension, If(recursive, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly))
    End Function
End Module
