' Copies orders from the web-order service into local XML files and passes each one to the
' importer. The SOAP client is created on the first run and kept in svs for later runs. Each
' imported order is announced with a setStatus command and added to FormExport.ListPopUps, and
' FormExport.MSG receives the count. Listed paths are used only if they resolve inside the current
' working directory.
Imports System.IO
Imports IntraSell_Net_Base
Imports IntraSell_DLL.ModuleMessages
Imports IntraSell_Net_Web_Data_DLL

Namespace IntraSell_Net_Web_Data

Public Class OrderProcessor
    ''' <summary>
    ''' True while a run of OrdersImport is in progress.
    ''' </summary>
    Public Property Importing As Boolean = False

    Private svs As ServiceWebOrders.ServiceWebOrderSoapClient

    ''' <summary>
    ''' Fetches each listed order not yet on disk, imports it, marks it "Importiert" and queues it
    ''' for display. Importing guards against overlapping runs and is reset in Finally, even on
    ''' failure, by the run that set it.
    ''' </summary>
    Sub OrdersImport(mandant As Object)
        ' Records whether this call set Importing, so Finally clears only its own flag. A call
        ' that returns early leaves a running import's flag untouched.
        Dim started As Boolean = False
        Try
            Log("Prüfe für neue Orders.")
            If Importing Then
                Log("importiert bereits -> Ende.")
                Return
            End If
            Importing = True
            started = True
            If svs Is Nothing Then
                svs = GetClient()
            End If
            Dim lst = svs.ListOrders(mandant)
            Dim i As Integer = 0
            For Each f In lst
                ' Each listed name is used directly as a local path. For example, "..\x.xml"
                ' resolves outside the working directory and is skipped.
                If Not IsInWorkingFolder(f) Then
                    Log("Ungültiger Dateiname " & f)
                    Continue For
                End If
                ' An existing file means the order was already fetched, so the file itself is the
                ' record that stops a second import.
                If File.Exists(f) Then
                    Continue For
                End If
                Log("Importiere file " & f)
                Dim xml = svs.GetOrder(mandant, f)
                ' The XML is written first because ImportFile reads the order from this path.
                IO.File.WriteAllText(f, xml)
                Dim vor As WebOrderData.buchvorgangRow = Nothing
                Try
                    vor = ModuleImportVorgang.ImportFile(f, "WebOrder")
                Catch ex As Exception
                    ' For example, "a\1.xml" becomes "a\1_error_import.xml". If that file already
                    ' exists, the new copy is deleted, so the first failed copy is kept. Either
                    ' way the original name is gone, so the next run fetches and retries the
                    ' order.
                    Dim s = f.Replace(".xml", "_error_import.xml")
                    If Not File.Exists(s) Then
                        File.Move(f, s)
                    Else
                        File.Delete(f)
                    End If
                    ' Rethrowing ends the whole loop, and the outer handler reports it. Orders not
                    ' yet processed wait for the next run.
                    Throw ex
                End Try
                Dim msg As IntraSellVorgangStatusCommand
                If vor IsNot Nothing Then
                    Log("Zeige Order " & vor.Woher)
                    msg = New IntraSellVorgangStatusCommand
                    msg.command = IntraSellCommands.setStatus
                    msg.Typ = vor.Typ
                    msg.Nummer = vor.Nummer
                    msg.Status = "Importiert"
                    ModuleGlobal.RequestCommand(msg)
                    FormExport.ListPopUps.Add(vor)
                    i += 1
                End If
            Next
            ' Set even when nothing was found, e.g. "0 neue Orders gefunden!".
            FormExport.MSG = i & " neue Orders gefunden!"
            If i > 0 Then
                Log(i & " neue Orders gefunden!")
            End If
            Importing = False
        Catch ex As Exception
            HandleAppError(ex, "Fehler in OrdersImport")
        Finally
            If started Then Importing = False
        End Try
    End Sub

    ''' <summary>
    ''' Compares full paths against a base that ends in a separator, so base "C:\w" does not match
    ''' "C:\w2\a.xml". The comparison ignores case. Null, empty, or unresolvable names count as
    ''' outside.
    ''' </summary>
    Private Shared Function IsInWorkingFolder(name As String) As Boolean
        If String.IsNullOrEmpty(name) Then
            Return False
        End If
        Try
            Dim baseDir As String = Path.GetFullPath(Directory.GetCurrentDirectory())
            If Not baseDir.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                baseDir &= Path.DirectorySeparatorChar
            End If
            Dim full As String = Path.GetFullPath(name)
            Return full.StartsWith(baseDir, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
End Namespace
