''' <summary>
''' The billed assignment kinds the new-work-order lists of 018 (GeneralTask, LandRadio) keep the
''' active accounts by: an account's billed assignment type (customer billing; no type counts as
''' it too) and a billed assignment's process type (a service instance).
''' </summary>
Public Enum BilledAssignmentType As Byte
    CustomerBilling
End Enum

Public NotInheritable Class BillDef
    Private Sub New()
    End Sub

    Public Enum BilledAssignmentProcessTypeID As Byte
        InstanceService_FS_AG
    End Enum
End Class
