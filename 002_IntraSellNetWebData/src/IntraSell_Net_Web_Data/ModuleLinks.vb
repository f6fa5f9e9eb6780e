' Builds the browser addresses of the web-order site from the WEBORDER_BASEURL, WEBORDER_MANDANT
' and WEBORDER_KEY variables, and holds two base URL fields, of which FormWebSocketTest uses the
' production one as its fallback.
Imports IntraSell_DLL

Namespace IntraSell_Net_Web_Data

Module ModuleLinks
    Public Function GetWebOrderAdresse(Optional reloadFlag As Boolean = True)
        Dim r = FunctionsVars.VarValue("WEBORDER_BASEURL") & "/" & FunctionsVars.VarValue("WEBORDER_MANDANT") & "/"
        ' Joining adds "/" after the base URL, which may already end in one. This collapses the
        ' doubled slash and keeps the one after the scheme ("http://").
        r = r.Replace("//", "/").Replace(":/", "://")
        ' By default the result ends with "?reload=true".
        If reloadFlag Then
            r = r & "?reload=true"
        End If
        Return r
    End Function

    Public Function GetWebOrderAdresseKellner()
        Return FunctionsVars.VarValue("WEBORDER_BASEURL") & "BO/Login.aspx?mandant=" & FunctionsVars.VarValue("WEBORDER_MANDANT") & "&key=" & FunctionsVars.VarValue("WEBORDER_KEY") & "&reload=true"
    End Function

    Public Function GetWebOrderAdresseGutscheinDrucken()
        ' Same pattern as the login address, pointing at the voucher print page.
        Return FunctionsVars.VarValue("WEBORDER_BASEURL") & "Marketing/GutscheinDrucken.aspx?mandant=" & FunctionsVars.VarValue("WEBORDER_MANDANT") & "&key=" & FunctionsVars.VarValue("WEBORDER_KEY") & "&reload=true"
    End Function

    Public Function GetWebOrderAdresseDigitaleSpeisekarte()
        Return FunctionsVars.VarValue("WEBORDER_BASEURL") & "Marketing/DigitaleSpeisekarte.aspx?mandant=" & FunctionsVars.VarValue("WEBORDER_MANDANT") & "&key=" & FunctionsVars.VarValue("WEBORDER_KEY") & "&reload=true"
    End Function

    ''' <summary>
    ''' Ends in "/" so page paths can be appended directly.
    ''' </summary>
    Public BASE_URL_PRODUCTION As String = "http://shop.example/"

    Public BASE_URL_TEST As String = "http://localhost:50579/"

End Module

End Namespace
