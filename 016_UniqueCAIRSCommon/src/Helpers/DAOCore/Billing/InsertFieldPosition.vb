' Holds 32 Integer properties, one per billing field name, with no logic of its own; being Friend,
' the class is visible only inside its own assembly.
Namespace Helpers.DAOCore.Billing
    Friend Class InsertFieldPosition
        ''' <summary>
        ''' Every property starts at 0 until it is assigned, so an unset position cannot be told
        ''' apart from one deliberately set to 0.
        ''' </summary>
        Public Property Charge As Integer
        ''' <summary>
        ''' The properties are plain auto-implemented values with no checks, so negative or
        ''' duplicate positions are stored exactly as given.
        ''' </summary>
        Public Property MissionFundedCharge As Integer
        Public Property GUID As Integer
        Public Property OrganizationGUID As Integer
        Public Property BilledAssignmentItemGUID As Integer
        Public Property BilledHistoryGUID As Integer
        Public Property EquipmentorServiceName As Integer
        Public Property EquipmentorServiceDescription As Integer
        Public Property PartName As Integer
        Public Property EquipmentorServiceType As Integer
        Public Property IsServiceType As Integer
        Public Property InstallDate As Integer
        Public Property SiteName As Integer
        Public Property SiteCode As Integer
        Public Property SiteGUID As Integer
        Public Property SerialNumber As Integer
        Public Property Quantity As Integer
        Public Property OrderorTroubleNumber As Integer
        Public Property BuildingName As Integer
        Public Property OrganizationName As Integer
        Public Property OrganizationPath As Integer
        Public Property OrganizationAbbreviation As Integer
        Public Property ItemNameorNumber As Integer
        Public Property ItemType As Integer
        Public Property TypeOfServiceGUID As Integer
        Public Property IsChargeReimbursable As Integer
        Public Property TypeOfServiceID As Integer
        Public Property VendorName As Integer
        Public Property Location As Integer
        Public Property IsAutomaticAdjustment As Integer
        Public Property RecurringStartDate As Integer
        Public Property RecurringEndDate As Integer
    End Class
End Namespace
