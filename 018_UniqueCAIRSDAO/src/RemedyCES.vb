''' <summary>
''' Starts the Remedy library manager's services when called through RunFromService.
''' </summary>
Public Class RemedyCES

    Friend Sub RunFromService(p_modelState As Unique.Utilities.ModelState, p_userPrivs As Unique.CAIRS.Common.Privileges)
        Global.Remedy.Lib.Remedy.Manager.StartServices()
    End Sub

End Class
