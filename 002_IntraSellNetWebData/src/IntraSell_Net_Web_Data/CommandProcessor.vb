' Polls a SOAP web-order service for the text commands queued for one mandant, confirms them, and
' dispatches each one by its first semicolon-separated field. Report commands build a daily,
' per-employee or revenue report file and upload its text back through the same service. Order
' commands look up the buchVorgang row whose Woher column ends with a given file name. They then
' forward a request for that order to IntraSell or rewrite its KundNr. The mandant stored by
' CommandsImport is the target of every later upload, so an import must run before any report
' command.
Imports IntraSell_Net_Web_Data.ServiceWebOrders
Imports System.ServiceModel
Imports IntraSell_Net_Base
Imports IntraSell_Net_Web_Data_DLL
Imports System.IO
Imports IntraSell_DLL
Imports System.Threading

Namespace IntraSell_Net_Web_Data
Public Class CommandProcessor
    ''' <summary>
    ''' Set only while RequestIntraSellCommand waits for and forwards an order command;
    ''' CommandsImport returns at once while it is set.
    ''' </summary>
    Private CommandProcessing As Boolean = False
    ''' <summary>
    ''' True from the start of an import until its Finally; a second call that finds it set returns
    ''' without polling.
    ''' </summary>
    Private CommandImporting As Boolean = False
    ''' <summary>
    ''' Mandant of the most recent CommandsImport call, used by all three report uploads.
    ''' </summary>
    Private WEBORDER_MANDANT As String

    ''' <summary>
    ''' Raised only when the lookup query returns no table at all, not when it returns zero rows.
    ''' </summary>
    Event OrderFuerFileNotFound(filename As String)

    Public Sub CommandsImport(mandant As String)
        Dim started As Boolean = False
        Try
            Me.WEBORDER_MANDANT = mandant
            If CommandProcessing Or CommandImporting Then
                Return
            End If

            CommandImporting = True
            started = True
            IntraSell_Net_Base.ModuleLog.Log("Prüfe für neue Commands.")

            Dim client As ServiceWebOrderSoapClient = GetClient()
            Dim cmds As ArrayOfString = client.ListCommands(mandant)
            If cmds Is Nothing Then Return
            If cmds.Count = 0 Then Return

            ' Acceptance is reported for the whole list before any command runs, regardless of how
            ' each one then ends.
            client.ConfirmCommandsAccepted(mandant, cmds)
            Dim cnt As Integer = 0
            ' The batch is already confirmed, so a command that fails is logged and the rest still run.
            For Each command As String In cmds
                Try
                    ExecuteCommand(command)
                Catch ex As Exception
                    IntraSell_Net_Base.ModuleLog.Log("Fehler in Command " & command & " " & ex.Message)
                End Try
                ' Counts failed commands too, so cnt always ends equal to cmds.Count.
                cnt += 1
            Next
            If cnt > 0 Then
                IntraSell_Net_Base.ModuleLog.Log(cnt & " neue Commands gefunden.")
                FormExport.CommandsCnt += cnt
                ' This worker thread has a default instance of its own, so the open window is asked.
                Dim form As FormExport = Application.OpenForms.OfType(Of FormExport).First()
                ' Invoke runs the timer change on the form's UI thread rather than on this worker
                ' thread.
                form.Invoke(Sub() form.SpeedUpCommandTimer(3000, 5000))
                FormExport.MSG = cnt & " neue Commands gefunden!"
            End If
        Catch ex As Exception
            IntraSell_Net_Base.ModuleLog.Log("Fehler in CommandsImport " & ex.Message)
        Finally
            ' Also runs after the early Returns for an empty command list, so importing is never
            ' left stuck on; a poll skipped above leaves the running import's flag alone.
            If started Then Me.CommandImporting = False
        End Try

    End Sub

    ''' <summary>
    ''' Commands look like "name;arg1;arg2", and the name is matched case-insensitively against enum
    ''' names. For example, "TischWechseln;a.xml;17" gives c = "TischWechseln", filename "a.xml" and
    ''' new table "17". Arguments are read by re-splitting the full command, so they start at index
    ''' 1.
    ''' </summary>
    Public Sub ExecuteCommand(command As String)
        IntraSell_Net_Base.ModuleLog.Log("Execute command " & command)
        Dim c As String = command
        If c.Contains(";") Then
            c = c.Split(";")(0)
        End If
        Select Case c.ToLower
            Case WebOrderCommands.ErstelleTagesbericht.ToString.ToLower
                ErstelleTagesbericht(command)
            Case WebOrderCommands.ErstelleTagesberichtMitarbeiter.ToString.ToLower
                ErstelleTagesberichtMitarbeiter(command)
            Case WebOrderCommands.IHStornieren.ToString.ToLower
                ' A command without a second field throws here; the caller logs it and goes on.
                Dim filename As String = command.Split(";")(1)
                RequestIntraSellCommand(IntraSellCommands.IHStornieren, filename)
            Case WebOrderCommands.VRechnungAusdr.ToString.ToLower
                Dim filename As String = command.Split(";")(1)
                RequestIntraSellCommand(IntraSellCommands.VRechnungAusdr, filename)
            Case WebOrderCommands.VRechnungKochAusdr.ToString.ToLower
                Dim filename As String = command.Split(";")(1)
                RequestIntraSellCommand(IntraSellCommands.VRechnungKochAusdr, filename)
            ' Matched against IntraSellCommands rather than WebOrderCommands, and the caller comes
            ' from the third field, so the second field is skipped.
            Case IntraSellCommands.AnrufHerein.ToString.ToLower
                Dim anr As String = command.Split(";")(2)
                Dim cmd As New IntraSellRingCommand
                cmd.command = IntraSellCommands.AnrufHerein
                cmd.Caller = anr
                RequestCommand(cmd)

            Case WebOrderCommands.ErstelleUmsatzbericht.ToString.ToLower
                ErstelleUmsatzbericht(command)
            Case WebOrderCommands.TischWechseln.ToString.ToLower
                Dim filename As String = command.Split(";")(1)
                Dim neueTischIDNR As String = command.Split(";")(2)
                Me.TischWechseln(filename, neueTischIDNR)
            Case Else
                IntraSell_Net_Base.ModuleLog.Log("No handler for command " & command)
        End Select
    End Sub

    ''' <summary>
    ''' Covers today from midnight to the next midnight and ignores any command arguments; the
    ''' prepared file's text is uploaded as tagesbericht.csv.
    ''' </summary>
    Private Sub ErstelleTagesbericht(command As String)
        IntraSell_Net_Base.ModuleLog.Log("ErstelleTagesbericht")
        Dim von As Date = Today
        Dim bis As Date = von.AddDays(1)
        Dim berichtFilename As String = Tagesbericht.DatenInTextformVorbereiten(von, bis)
        Dim berichtData As String = File.ReadAllText(berichtFilename)
        Dim client As ServiceWebOrderSoapClient = GetClient()
        client.UploadFile(Me.WEBORDER_MANDANT, "tagesbericht.csv", berichtData)
    End Sub
    Private Sub ErstelleTagesberichtMitarbeiter(command As String)
        IntraSell_Net_Base.ModuleLog.Log("ErstelleTagesberichtMitarbeiter")
        ' Without an employee field nothing is built or uploaded; a non-numeric field makes CInt
        ' throw, which CommandsImport logs per command.
        If command.Split(";").Length > 1 Then
            Dim ma As String = command.Split(";")(1)
            Dim von As Date = Today
            Dim bis As Date = von.AddDays(1)
            Dim berichtFilename As String = Tagesbericht.DatenInTextformVorbereitenMitarbeiter(von, bis, CInt(ma))
            Dim berichtData As String = File.ReadAllText(berichtFilename)
            Dim client As ServiceWebOrderSoapClient = GetClient()
            client.UploadFile(Me.WEBORDER_MANDANT, "tagesbericht_mitarbeiter_" & ma & ".csv", berichtData)
        End If
    End Sub

    ''' <summary>
    ''' The range defaults to today through tomorrow. Fields are parsed in order with the current
    ''' culture, so with only one date field von takes that date and bis keeps its default. An
    ''' unparsable first field leaves both defaults.
    ''' </summary>
    Private Sub ErstelleUmsatzbericht(command As String)
        IntraSell_Net_Base.ModuleLog.Log("ErstelleUmsatzbericht")
        Dim von As Date = Today
        Dim bis As Date = Today.AddDays(1)
        Try
            Dim parts() As String = command.Split(";")
            von = Date.Parse(parts(1))
            bis = Date.Parse(parts(2))
        Catch ex As Exception
            IntraSell_DLL.ModuleLog.WriteLog(ex.Message)
        End Try
        Dim berichtFilename As String = Umsatzbericht.DatenAlsHTMLVorbereiten(von, bis)
        Dim berichtData As String = File.ReadAllText(berichtFilename)
        Dim client As ServiceWebOrderSoapClient = GetClient()
        client.UploadFile(Me.WEBORDER_MANDANT, "umsatzbericht.html", berichtData)
    End Sub
    ''' <summary>
    ''' Retries the lookup up to five times, ten seconds apart, so a missing order blocks the
    ''' calling thread for about fifty seconds before giving up. The Finally clears
    ''' CommandProcessing on every path.
    ''' </summary>
    Private Sub RequestIntraSellCommand(isCommand As IntraSellCommands, filename As String)
        Try
            filename = Trim(filename)
            CommandProcessing = True
            Dim vorgang As VorgangInBearbeitung = GetVorgangForCommand(filename)
            Dim cnt As Integer = 0
            ' The first lookup plus five retries makes at most six queries.
            While vorgang Is Nothing AndAlso cnt < 5
                Thread.Sleep(10000)
                WriteLog("Warnung: Vorgang mit Woher=" & filename & " konnte nicht gefunden werden! Sleep 10 Sek. " & cnt)
                vorgang = GetVorgangForCommand(filename)
                cnt += 1
            End While

            If vorgang IsNot Nothing Then
                Dim cmd As New IntraSellVorgangCommand
                cmd.command = isCommand
                cmd.Typ = vorgang.Typ
                cmd.Nummer = vorgang.Nummer
                RequestCommand(cmd)
            Else
                WriteLog("Warnung: Vorgang mit Woher=" & filename & " konnte nicht gefunden werden! Ich gebe auf!")
            End If
        Catch ex As Exception
            WriteLog("Fehler in RequestIntraSellCommand:" & ex.Message)
        Finally
            Me.CommandProcessing = False
        End Try

    End Sub
    ''' <summary>
    ''' Returns the typ and nummer of the first matching row. It returns Nothing when there is no
    ''' table, no row, or an exception.
    ''' </summary>
    Private Function GetVorgangForCommand(filename As String) As VorgangInBearbeitung
        filename = Trim(filename)
        WriteLog("GetVorgangForCommand Filename:" & filename)
        Try
            ' Woher of an imported order ends in ":orderid:" and its file name; a % or _ inside
            ' filename also acts as a LIKE wildcard.
            Dim sql As String = "Select typ, nummer  from buchVorgang where Woher like @Filename"
            WriteLog(sql)
            Dim cmd As New MySql.Data.MySqlClient.MySqlCommand(sql)
            ' For filename "a.xml" the pattern becomes "%:orderid:a.xml", so it matches any Woher
            ' ending in that text.
            cmd.Parameters.AddWithValue("Filename", "%:orderid:" & filename)
            Dim tab As DataTable = OpenRecordsetInMemory(cmd)
            If tab Is Nothing Then
                RaiseEvent OrderFuerFileNotFound(filename)

                Return Nothing
            End If
            ' When several rows match, only the first one is used, in whatever order the query
            ' returns them.
            If tab.Rows.Count > 0 Then
                Dim typ As Object = tab.Rows(0)("typ")
                Dim nummer As Object = tab.Rows(0)("nummer")
                Return New VorgangInBearbeitung(typ, nummer)
            End If
        Catch ex As Exception
            WriteLog("Fehler in GetVorgangForCommand " & ex.Message)
            Return Nothing
        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Moves an order to another table by writing the new table id into KundNr; unlike
    ''' RequestIntraSellCommand, it does a single lookup with no retries.
    ''' </summary>
    Private Sub TischWechseln(filename As String, neueTischIDNR As String)
        WriteLog("TischWechseln Filename: " & filename & " , neuer Tisch IDNR: " & neueTischIDNR)
        Dim vorg As VorgangInBearbeitung = GetVorgangForCommand(filename)
        If vorg Is Nothing Then
            WriteLog("Warnung: Vorgang für Filename: " & filename & " wurde nicht gefunden")
            Return
        End If

        ' Typ and Nummer together address the order row found by the lookup.
        Dim sql As String = "Update buchVorgang set KundNr=@KundNr where Typ=@Typ and Nummer=@Nummer"
        Dim cmd As New MySql.Data.MySqlClient.MySqlCommand(sql)
        cmd.Parameters.AddWithValue("KundNr", neueTischIDNR)
        cmd.Parameters.AddWithValue("Typ", vorg.Typ)
        cmd.Parameters.AddWithValue("Nummer", vorg.Nummer)
        RunSQL(cmd)

    End Sub

End Class
End Namespace
