Public Enum IntraSellCommands
    setStatus
    IHStornieren
    VRechnungAusdr
    VRechnungKochAusdr
    AnrufHerein
End Enum

Public Class IntraSellCommand
    Public Property command As IntraSellCommands
End Class

Public Class IntraSellVorgangCommand
    Inherits IntraSellCommand
    Public Property Typ As String
    Public Property Nummer As Integer
End Class

Public Class IntraSellVorgangInfoCommand
    Inherits IntraSellVorgangCommand
    Public Property Info As String
End Class

Public Class IntraSellVorgangStatusCommand
    Inherits IntraSellVorgangCommand
    Public Property Status As String
End Class

Public Class IntraSellRingCommand
    Inherits IntraSellCommand
    Public Property Caller As String
End Class

''' <summary>
''' An order that a command is about.
''' </summary>
Public Class VorgangInBearbeitung
    Public Property Typ As String
    Public Property Nummer As Integer

    Public Sub New(typ As String, nummer As Integer)
        Me.Typ = typ
        Me.Nummer = nummer
    End Sub
End Class

Public Module ModuleGlobal
    ''' <summary>
    ''' Raised for each command that the till program is asked to carry out; listeners such as
    ''' ImportAuftragListener act on it as well.
    ''' </summary>
    Public Event CommandRequest(cmd As IntraSellCommand)

    Public Sub RequestCommand(cmd As IntraSellCommand)
        Dim vorgang = TryCast(cmd, IntraSellVorgangCommand)
        Log("RequestCommand " & cmd.command.ToString & If(vorgang Is Nothing, "", " " & vorgang.Typ & " " & vorgang.Nummer))
        RaiseEvent CommandRequest(cmd)
    End Sub
End Module
