Imports IntraSell_MQTT

''' <summary>
''' Example of the MQTT library: a window with ucMqttSubscriber that lists each command published
''' on the topic &lt;mandant&gt;/commands/new. Start: mono IntraSellMQTTExample.exe [mandant]
''' </summary>
Public Class FormExample
    Inherits Form

    Private WithEvents Subscriber As New ucMqttSubscriber With {.Dock = DockStyle.Top}
    Private ReadOnly Commands As New ListBox With {.Dock = DockStyle.Fill}
    Private ReadOnly Mandant As String

    Public Shared Sub Main(args() As String)
        Application.Run(New FormExample(If(args.Length > 0, args(0), "A1")))
    End Sub

    Public Sub New(mandant As String)
        Me.Mandant = mandant
        Text = "MQTT Beispiel " & mandant
        Controls.Add(Commands)
        Controls.Add(Subscriber)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Subscriber.Konfiguriere("IntraSellMQTTExample", Mandant, Mandant & "/commands/new")
        Subscriber.Connect()
    End Sub

    Private Sub Subscriber_NewCommandDetected(command As String) Handles Subscriber.NewCommandDetected
        Invoke(Sub() Commands.Items.Add(Now.ToLongTimeString & " " & command))
    End Sub
End Class
