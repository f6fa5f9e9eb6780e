Imports IntraSell_Net_Base
Imports IntraSell_Net_Web_Data_DLL

''' <summary>
''' Order import on the order timer, status back to the service, order pop-ups on the UI timer.
''' </summary>
<Collection("App")>
Public Class OrderTests
    Private ReadOnly app As AppFixture

    Public Sub New(app As AppFixture)
        Me.app = app
        Reset()
    End Sub

    ''' <summary>
    ''' One tick of the order timer, waited for. The timer is off afterwards.
    ''' </summary>
    Private Sub OrderTimerTick()
        ' Raising OnTick on the form's thread starts one import run; the enabled flag coming back
        ' marks its end.
        app.Run(Sub() Raise(app.Form.TimerDownloadOrders, "OnTick"))
        WaitUntil(Function() app.Run(Function() app.Form.TimerDownloadOrders.Enabled))
        app.Run(Sub() app.Form.TimerDownloadOrders.Enabled = False)
    End Sub

    <Fact>
    Public Sub OrderFileAtTheServiceIsImportedWithItsLinesAndConfirmed()
        PutOrder("o1.xml", "Zustellung", "<ArtNr>10</ArtNr><Bezeichnung>Pizza</Bezeichnung><Stk>2</Stk><Preis>8.5</Preis>",
                 "<ArtNr>12</ArtNr><Bezeichnung>Cola</Bezeichnung><Stk>1</Stk><Preis>2.2</Preis>")
        ' A call while a run is in progress leaves the order and that run's flag alone.
        Dim running As New OrderProcessor With {.Importing = True}
        ' With Importing already set, the call does nothing: the flag stays set and o1.xml is not
        ' fetched into the working directory.
        running.OrdersImport(MANDANT)
        Assert.True(running.Importing)
        Assert.False(File.Exists("o1.xml"))
        OrderTimerTick()

        Dim order = Query("SELECT Typ, Nummer, Woher, TransportMethode, Zustellzeit, Summe FROM buchVorgang").Rows.Cast(Of DataRow).Single()
        ' Summe is 2 × 8.5 + 1 × 2.2 = 19.2.
        Assert.Equal({"AU", 1, "WebOrder:orderid:o1.xml", "Zustellung", "18:30", 19.2D}, order.ItemArray)
        Dim lines = Query("SELECT Zeile, ArtNr, Stk FROM buchVorgang_artikel WHERE Typ = 'AU' AND Nummer = 1 ORDER BY Zeile").Rows
        ' Stk comes back with three decimals, and replacing commas makes the comparison the same
        ' in any culture.
        Assert.Equal({"1 10 2.000", "2 12 1.000"}, lines.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) CStr(v).Replace(",", ".")))))
        ' The confirmation is True because GetOrder first logged o1.xml in handed_out.txt, which
        ' ConfirmOrder checks.
        Assert.Matches("o1\.xml\tImportiert\tTrue", StandInText("confirmations.txt"))
        Assert.True(File.Exists("o1.xml"))
        Assert.Equal("1 neue Orders gefunden!", FormExport.MSG)
    End Sub

    <Fact>
    Public Sub BrokenOrderFileIsRenamedAndEndsThatRun()
        PutOrder("b.xml", "Abholung", "<ArtNr>10</ArtNr><Stk>1</Stk><Preis>1</Preis>")
        ' ListOrders sorts names ordinally, so a.xml, which is not an order, comes first; it
        ' fails, is saved as a_error_import.xml, and b.xml is never fetched.
        File.WriteAllText(Path.Combine(StandIn, "orders", "a.xml"), "keine Bestellung")
        OrderTimerTick()

        Assert.True(File.Exists("a_error_import.xml"))
        Assert.False(File.Exists("a.xml"))
        Assert.False(File.Exists("b.xml"))
        Assert.Equal(0, Query("SELECT * FROM buchVorgang").Rows.Count)
    End Sub

    <Fact>
    Public Sub InfoCommandOfAWebOrderIsConfirmedAndOfAnotherOrderNot()
        Sql("INSERT INTO buchVorgang (Typ, Nummer, Woher) VALUES ('AU', 1, 'WebOrder:orderid:o7.xml'), ('AU', 2, 'Kasse')")
        For Each nummer In {1, 2}
            RequestCommand(New IntraSellVorgangInfoCommand With {.command = IntraSellCommands.setStatus, .Typ = "AU", .Nummer = nummer, .Info = "25"})
        Next
        ' Only the web order leaves a line, with info 25. It is False because o7.xml was never put
        ' in orders or handed out; order 2 from Kasse leaves no line at all.
        Assert.Matches("^[^\t]+\to7\.xml\t25\tFalse\r?\n$", StandInText("confirmations.txt"))
    End Sub

    <Fact>
    Public Sub UiTimerShowsOneQueuedOrderPerTickAndNoneForKellner()
        ' Only order 6 exists in the database with 19:15; the queued rows below have no time, so
        ' the time in the pop-up must come from this row.
        Sql("INSERT INTO buchVorgang (Typ, Nummer, Woher, Zustellzeit) VALUES ('AU', 6, 'WebOrder:orderid:z.xml', '19:15')")
        Dim data As New WebOrderData
        For Each o In {(5, "Kellner"), (6, "Zustellung")}
            Dim row = CType(data.buchvorgang.NewRow(), WebOrderData.buchvorgangRow)
            row.Typ = "AU"
            row.Nummer = o.Item1
            row.TransportMethode = o.Item2
            row.Woher = "WebOrder:orderid:" & o.Item2
            data.buchvorgang.Rows.Add(row)
        Next
        Dim shown = app.Run(Function()
                                Dim popUps = Function() Application.OpenForms.OfType(Of PopUp).ToList()
                                FormExport.ListPopUps.Clear()
                                FormExport.ListPopUps.AddRange(data.buchvorgang)
                                Raise(app.Form.TimerUI, "OnTick")
                                ' The first tick takes the Kellner row off the list without
                                ' opening any pop-up.
                                Dim afterKellner = {FormExport.ListPopUps.Count, popUps().Count}
                                Raise(app.Form.TimerUI, "OnTick")
                                Dim popUp = popUps().Single()
                                Dim result = {afterKellner(0), afterKellner(1), FormExport.ListPopUps.Count, popUp.Text, popUp.Controls.OfType(Of Label).Single().Text}
                                ' Closing the pop-up keeps it out of Application.OpenForms in
                                ' later tests.
                                popUp.Close()
                                Return result
                            End Function)
        Assert.Equal({1, 0, 0, "WebOrder AU 6"}, shown.Take(4))
        Assert.EndsWith("Zustellung 19:15", shown(4))
    End Sub
End Class
