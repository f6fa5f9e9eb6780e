Imports IntraSell_Net_Base

''' <summary>
''' Remote commands, polled on the command timer or handed to ExecuteCommand, and the timer speeds.
''' </summary>
<Collection("App")>
Public Class CommandTests
    Private ReadOnly app As AppFixture

    Public Sub New(app As AppFixture)
        Me.app = app
        Reset()
        ' Noon today keeps orders 1 and 2 inside today, and one day earlier puts order 3 into
        ' yesterday, so the day reports can tell them apart.
        Dim heute = Today.AddHours(12)
        Sql("INSERT INTO buchVorgang (Typ, Nummer, Datum, Woher, Mitarbeiter, Summe) VALUES " &
            "('AU', 1, @p0, 'WebOrder:orderid:v.xml', 7, 10.5), ('AU', 2, @p0, 'Kasse', 8, 4), ('AU', 3, @p1, 'Kasse', 7, 100)", heute, heute.AddDays(-1))
    End Sub

    ''' <summary>
    ''' Queues the commands at the service and waits for one tick of the command timer to run them.
    ''' Both timers are off afterwards.
    ''' </summary>
    Private Sub CommandTimerTick(ParamArray commands() As String)
        ' The service's ListCommands reads this same commands.txt in the mandant folder and drops
        ' blank lines, so these strings are exactly the commands the program fetches on the tick.
        File.WriteAllLines(Path.Combine(StandIn, "commands.txt"), commands)
        app.Run(Sub() Raise(app.Form.TimerCommands, "OnTick"))
        ' The tick counts as finished once the timer is enabled again, so the wait treats that as
        ' the end of the run the raised tick started.
        WaitUntil(Function() app.Run(Function() app.Form.TimerCommands.Enabled))
        ' Switching both timers off keeps later ticks from changing files, intervals or the
        ' database while the test asserts.
        TimersOff()
    End Sub

    Private Sub TimersOff()
        app.Run(Sub()
                    app.Form.TimerCommands.Enabled = False
                    app.Form.TimerDownloadOrders.Enabled = False
                End Sub)
    End Sub

    <Fact>
    Public Sub QueuedReportCommandsRunOnATickAreConfirmedAwayAndSpeedUpTheTimers()
        ' The revenue range runs from yesterday to tomorrow, so it covers all three orders, while
        ' the plain daily report only covers today's orders 1 and 2, and employee 7's report today
        ' only order 1.
        CommandTimerTick("ErstelleTagesbericht", "ErstelleTagesberichtMitarbeiter;7", $"ErstelleUmsatzbericht;{Today.AddDays(-1):yyyy-MM-dd};{Today.AddDays(1):yyyy-MM-dd}")

        Dim tagesbericht = StandInText("files/tagesbericht.csv")
        Assert.Contains("AU;1;", tagesbericht)
        Assert.Contains("AU;2;", tagesbericht)
        Assert.DoesNotContain("AU;3;", tagesbericht)
        Dim mitarbeiter = StandInText("files/tagesbericht_mitarbeiter_7.csv")
        Assert.Contains("AU;1;", mitarbeiter)
        Assert.DoesNotContain("AU;2;", mitarbeiter)
        Dim umsatz = StandInText("files/umsatzbericht.html")
        ' Three orders summed: 10.5 + 4 + 100 = 114.5, formatted with the current culture's N2,
        ' like the report.
        Assert.Contains($"<th>Summe</th><th>3</th><th>{114.5D:N2}</th>", umsatz)
        ' An empty commands.txt means every fetched line was sent back as received, because
        ' ConfirmCommandsAccepted at the service removes each received string from the file.
        Assert.Equal("", StandInText("commands.txt").Trim())
        Assert.Equal({3000, 5000}, app.Run(Function() {app.Form.TimerCommands.Interval, app.Form.TimerDownloadOrders.Interval}))

        app.Run(Sub() Raise(app.Form.TimerSlowDownTimerCommands, "OnTick"))
        ' The slow-down tick only raises the intervals, from 3000/5000 to 10000/15000, and leaves
        ' both timers disabled as TimersOff left them.
        Assert.Equal({10000, 15000}, app.Run(Function() {app.Form.TimerCommands.Interval, app.Form.TimerDownloadOrders.Interval}))
        Assert.Equal({False, False}, app.Run(Function() {app.Form.TimerCommands.Enabled, app.Form.TimerDownloadOrders.Enabled}))
    End Sub

    <Fact>
    Public Sub CommandsWithoutUsableArgumentsAndUnknownCommands()
        ' Each command lacks a usable part: no table, a blank table, dates that don't parse, no
        ' employee number, or an unknown name.
        CommandTimerTick("TischWechseln;v.xml", "TischWechseln; ;9", "ErstelleUmsatzbericht;gestern;morgen", "ErstelleTagesberichtMitarbeiter", "Unbekannt;1")

        ' TischWechseln writes KundNr when it works (see MqttTests), so no KundNr at all shows
        ' both table changes did nothing.
        Assert.Equal(0, Query("SELECT * FROM buchVorgang WHERE KundNr IS NOT NULL").Rows.Count)

        Dim umsatz = StandInText("files/umsatzbericht.html")
        ' Unparseable dates still produce a report, and its count 2 and sum 10.5 + 4 = 14.5 match
        ' only today's orders 1 and 2.
        Assert.Contains($"<th>Summe</th><th>2</th><th>{14.5D:N2}</th>", umsatz)
        ' Only the revenue report reached the service; the employee report without a number was
        ' not written.
        Assert.Equal({"umsatzbericht.html"}, Directory.GetFiles(Path.Combine(StandIn, "files")).Select(Function(f) Path.GetFileName(f)))
        Assert.Contains("No handler for command Unbekannt;1", File.ReadAllText("WebOrder.log"))
    End Sub

    <Fact>
    Public Sub OrderCommandsAndCallsAreHandedToTheTillProgram()
        Dim requests As New List(Of IntraSellCommand)
        Dim handler As New ModuleGlobal.CommandRequestEventHandler(AddressOf requests.Add)
        AddHandler ModuleGlobal.CommandRequest, handler
        Try
            Dim processor As New CommandProcessor
            ' Names in mixed case and a file name with surrounding spaces still resolve, and v.xml
            ' finds order AU 1 through its Woher value 'WebOrder:orderid:v.xml'.
            For Each line As String In {"IHStornieren;v.xml", "VRECHNUNGAUSDR; v.xml ", "vrechnungkochausdr;v.xml", "AnrufHerein;x;+43 1 234"}
                processor.ExecuteCommand(line)
            Next
        Finally
            RemoveHandler ModuleGlobal.CommandRequest, handler
        End Try
        Dim orders = requests.OfType(Of IntraSellVorgangCommand).Select(Function(c) $"{c.command} {c.Typ} {c.Nummer}")
        ' The expected names are in one fixed casing, whatever casing each input line used.
        Assert.Equal({"IHStornieren AU 1", "VRechnungAusdr AU 1", "VRechnungKochAusdr AU 1"}, orders)
        Dim ring = requests.OfType(Of IntraSellRingCommand).Single()
        ' The caller is taken from the third field; the second field x does not show up in the
        ' request.
        Assert.Equal({"AnrufHerein", "+43 1 234"}, {ring.command.ToString, ring.Caller})
    End Sub
End Class
