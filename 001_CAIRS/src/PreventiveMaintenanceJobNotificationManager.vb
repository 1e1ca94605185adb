' Asks the server in the background for preventive maintenance job notifications and shows
' whatever comes back; nothing is requested in safe mode.
Imports Unique
Public Class PreventiveMaintenanceJobNotificationManager
    Public Shared Sub DoCheck()
        If Main.SafeMode Then Exit Sub
        Dim msCheck As New Unique.Utilities.ModelState("Maintenance.CheckForPreventiveMaintenanceJobNotifications")
        WinController.TransferControlAsync(msCheck, AddressOf CheckComplete)
    End Sub
    Private Shared Sub CheckComplete(ByVal sender As Object, ByVal modelCheck As Utilities.ModelState)
        FrmShowNotifications.ShowNotifications(modelCheck)
    End Sub
End Class
