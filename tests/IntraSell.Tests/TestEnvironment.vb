Imports System.Threading
Imports MySql.Data.MySqlClient

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: the database (tools/services.sh prepares it), the web order stand-in's
''' folder of the test mandant, a clean working folder, and waiting.
''' </summary>
Public Module TestEnvironment
    Public Const MANDANT As String = "T1"

    Public ReadOnly Property RepoRoot As String
        Get
            Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            While Not File.Exists(Path.Combine(dir.FullName, "IntraSell.sln"))
                dir = dir.Parent
            End While
            Return dir.FullName
        End Get
    End Property

    ''' <summary>
    ''' The stand-in's folder of the test mandant (started with run/weborder by tools/services.sh).
    ''' </summary>
    Public ReadOnly Property StandIn As String
        Get
            Return Path.Combine(RepoRoot, "run", "weborder", MANDANT)
        End Get
    End Property

    Public Sub Sql(text As String, ParamArray values() As Object)
        Dim cmd As New MySqlCommand(text)
        For i As Integer = 0 To values.Length - 1
            cmd.Parameters.AddWithValue("p" & i, values(i))
        Next
        RunSQL(cmd)
    End Sub

    Public Function Query(text As String) As DataTable
        Return OpenRecordsetInMemory(New MySqlCommand(text))
    End Function

    ''' <summary>
    ''' The test database (intrasell_test) with empty tables, Aktiv off, the test mandant on the stand-in's base URL, an empty stand-in folder
    ''' and a new working folder.
    ''' </summary>
    Public Sub Reset()
        Dim settings As New ClassSettings
        settings.Write("intrasell_daten_2_ConnectionString", settings.Read("intrasell_daten_2_ConnectionString").Replace("=intrasell_daten_2;", "=intrasell_test;"))
        settings.Write("WEBORDER_AKTIV", "False")
        For Each table In {"ofvars", "grartikel", "grartikel_kategorien", "grartikel_preise", "grstrassen", "grzahlungsmethode",
                           "ofmitarbeiter", "ofadressen", "buchVorgang", "buchVorgang_artikel"}
            Sql("DELETE FROM " & table)
        Next
        SetVarValue("WEBORDER_MANDANT", MANDANT)
        SetVarValue("WEBORDER_BASEURL", ModuleLinks.BASE_URL_TEST)
        If Directory.Exists(StandIn) Then Directory.Delete(StandIn, True)
        Directory.CreateDirectory(Path.Combine(StandIn, "orders"))
        Dim work = Path.Combine(RepoRoot, "run", "tests")
        If Directory.Exists(work) Then Directory.Delete(work, True)
        Directory.CreateDirectory(work)
        Environment.CurrentDirectory = work
    End Sub

    ''' <summary>
    ''' An order file as the web order service hands it out.
    ''' </summary>
    Public Sub PutOrder(name As String, transport As String, ParamArray lines() As String)
        File.WriteAllText(Path.Combine(StandIn, "orders", name),
            "<WebOrderData><buchvorgang><TransportMethode>" & transport & "</TransportMethode><Zustellzeit>18:30</Zustellzeit></buchvorgang>" &
            String.Concat(lines.Select(Function(l) "<buchvorgang_artikel>" & l & "</buchvorgang_artikel>")) & "</WebOrderData>")
    End Sub

    Public Function StandInText(relativePath As String) As String
        Dim file = Path.Combine(StandIn, relativePath)
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), "")
    End Function

    Public Sub WaitUntil(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim until = Now.AddSeconds(seconds)
        While Not condition()
            If Now > until Then Throw New TimeoutException("Bedingung nicht erfüllt")
            Thread.Sleep(100)
        End While
    End Sub

    ''' <summary>
    ''' Raises a control's or timer's event the way Windows Forms does, e.g. Validated or Tick.
    ''' </summary>
    Public Sub Raise(target As Object, method As String)
        target.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(target, {EventArgs.Empty})
    End Sub
End Module

''' <summary>
''' The program's window, created and shown as the start does it (the default instance as main
''' form), on a UI thread of its own. Tests act on it through Run.
''' </summary>
Public Class AppFixture
    Implements IDisposable

    Public Property Form As FormExport

    Public Sub New()
        Reset()
        Dim shown As New ManualResetEventSlim
        Dim ui As New Thread(Sub()
                                 Form = Global.My.MyProject.Forms.FormExport
                                 AddHandler Form.Shown, Sub() shown.Set()
                                 Application.Run(Form)
                             End Sub)
        ui.SetApartmentState(ApartmentState.STA)
        ui.IsBackground = True
        ui.Start()
        If Not shown.Wait(60000) Then Throw New TimeoutException("FormExport wurde nicht gezeigt")
    End Sub

    Public Sub Run(action As Action)
        Form.Invoke(action)
    End Sub

    Public Function Run(Of T)(action As Func(Of T)) As T
        Return CType(Form.Invoke(action), T)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Run(Sub() Form.Close())
    End Sub
End Class

<CollectionDefinition("App")>
Public Class AppCollection
    Implements ICollectionFixture(Of AppFixture)
End Class
