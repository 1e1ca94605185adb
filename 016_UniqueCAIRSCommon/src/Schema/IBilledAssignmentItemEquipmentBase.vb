' Extends the charge schema with field names for equipment and service charges. These cover
' equipment details, site, organization, order numbers, service type, vendor, location and unit
' cost, plus a recurring cost flag. Each property declared here takes an optional
' includeTableInName, while the inherited Fn properties take no argument.
Imports Unique.Utilities

Namespace Schema
Public Interface IBilledAssignmentItemEquipmentBase
    Inherits IBilledAssignmentItemChargeBase

    ''' <summary>
    ''' VB compiles optional defaults into each call site, so changing False here affects only
    ''' callers that are rebuilt.
    ''' </summary>
    ReadOnly Property FnMissionFundedChargeAmount(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnEquipmentName(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnEquipmentDescription(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnPartName(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnEquipmentServiceType(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnIsServiceType(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnInstallDate(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnSiteGUID(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnSiteName(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnSiteCode(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnSerialNumber(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnQuantity(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnOrderTroubleNumber(Optional ByVal includeTableInName As Boolean = False) As String
    ''' <summary>
    ''' FnAlternateOrderNumber and FnUnitCost are the only fields here without a matching property
    ''' in IBilledHistoryEquipmentChargeBase.
    ''' </summary>
    ReadOnly Property FnAlternateOrderNumber(Optional ByVal includeTableInName As Boolean = false) as string
    ReadOnly Property FnBuildingName(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnOrganizationName(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnOrganizationPath(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnOrgAbbreviation(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnItemNameNumber(Optional ByVal includeTableInName As Boolean = False) As String

    ReadOnly Property FnItemType(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnTypeOfServiceGUID(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnIsChargeReimbursable(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnTypeOfServiceID(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnVendorName(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnLocation(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnIsAutomaticAdjustment(Optional ByVal includeTableInName As Boolean = False) As String
    ReadOnly Property FnUnitCost(Optional ByVal includeTableInName As Boolean = False) As String

    ''' <summary>
    ''' A flag rather than a field name, and it takes no table option.
    ''' </summary>
    ReadOnly Property IsRecurringCostType() As Boolean

End Interface
End Namespace
