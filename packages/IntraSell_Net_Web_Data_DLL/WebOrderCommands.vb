''' <summary>
''' The remote commands of the web order service; a command is its name, then its arguments after ";".
''' </summary>
Public Enum WebOrderCommands
    ErstelleTagesbericht
    ErstelleTagesberichtMitarbeiter
    ErstelleUmsatzbericht
    IHStornieren
    VRechnungAusdr
    VRechnungKochAusdr
    TischWechseln
End Enum
