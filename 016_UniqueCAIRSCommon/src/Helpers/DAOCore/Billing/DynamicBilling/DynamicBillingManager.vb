' Runs generalized dynamic billing through the framework execution manager, but only when the Use
' Enhanced Customer Codes system setting is on.
Imports Unique.CoreBase.Root.Framework
Imports Unique.CoreBase.Root
Imports Unique.Utilities


Namespace Helpers.DAOCore.Billing.DynamicBilling

''' <summary>
''' Class for managing the execution of generalized dynamic billing.
''' </summary>
Public Class DynamicBillingManager
    ''' <summary>
    ''' The setting falls back to False, so when it is absent or off, the call throws an
    ''' ApplicationException instead of quietly skipping billing.
    ''' </summary>
    Public Shared Sub CheckForAndRunBilling(p_modelState As ModelState)
        If Framework.SystemSetting.LoadStandard.GetBoolean("Use Enhanced Customer Codes", False) Then
            Unique.Framework.Billing.Dynamic.Execution.ExecutionManager.CheckForAndRunBilling(p_modelState)
        Else
            Throw New ApplicationException(String.Format("Dynamic billing can only be used when {0} setting is True.", "Use Enhanced Customer Codes"))
        End If
    End Sub
End Class

End Namespace
