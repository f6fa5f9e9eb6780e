' A user control whose buttons open web addresses for vouchers, a digital menu and a map page.
' Each click handler routes its failure to HandleAppError.
Imports IntraSell_DLL.ModuleMessages

Namespace IntraSell_Net_Web_Data
Public Class ucWebOrderMarketing


    Private Sub ButtonGutschein_Click(sender As Object, e As EventArgs) Handles ButtonGutschein.Click
        Try
            ' The address comes from ModuleLinks at click time. If starting the process fails, the
            ' exception goes to HandleAppError instead of escaping the event handler.
            Process.Start(ModuleLinks.GetWebOrderAdresseGutscheinDrucken())
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        End Try
    End Sub
    Private Sub ButtonOnlineMenu_Click(sender As Object, e As EventArgs) Handles ButtonOnlineMenu.Click
        Try
            Process.Start(ModuleLinks.GetWebOrderAdresseDigitaleSpeisekarte())
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        End Try
    End Sub

    Private Sub ButtonGoogleMaps_Click(sender As Object, e As EventArgs) Handles ButtonGoogleMaps.Click
        Try
            ' The map address is fixed here rather than taken from ModuleLinks.
            Process.Start("https://maps.google.com")
        Catch ex As Exception
            HandleAppError(ex, Nothing, True)
        End Try
    End Sub
End Class
End Namespace
