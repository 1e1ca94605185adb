' Shape of an equipment or service charge tied to billed history. It holds the charge amounts and
' the links to the billed assignment item and history record. It also carries descriptive
' equipment and service details and copied organization and site names and codes.
Imports Unique.DTO.Table
Namespace Helpers.DTOBasic.Billing
 Public Interface IBilledHistoryEquipmentChargeBase

    Property Charge As Decimal
    Property MissionFundedCharge As Decimal
    Property BilledAssignmentItemGUID As Guid
    Property BilledHistoryGUID As Guid

    Property EquipmentorServiceName As String
    Property EquipmentorServiceDescription As String
    Property PartName As String
    Property EquipmentorServiceType As String
    Property IsServiceType As Boolean
    ''' <summary>
    ''' This is a non-nullable DateTime, so an unset install date reads as DateTime.MinValue, not
    ''' Nothing.
    ''' </summary>
    Property InstallDate As DateTime
    Property SerialNumber As String
    ''' <summary>
    ''' Decimal, so fractional quantities can be stored.
    ''' </summary>
    Property Quantity As Decimal
    Property OrderorTroubleNumber As String
    Property BuildingName As String
    Property ItemNameorNumber As String
    Property ItemType As BilledAssignment.ItemType

    Property TypeOfServiceGUID As Guid
    Property IsChargeReimbursable As Boolean
    Property TypeOfServiceID As String
    Property VendorName As String
    Property Location As String
    Property IsAutomaticAdjustment As Boolean

    ''' <summary>
    ''' The charge record's own key; InsertChargeHelper.SetParameters gives it a new GUID.
    ''' </summary>
    Property GUID As Guid
    Property OrganizationGUID As Guid
    Property OrganizationName As String
    Property OrganizationPath As String
    Property OrganizationAbbreviation As String
    Property SiteGUID As Guid
    Property SiteName As String
    Property SiteCode As String

 End Interface
End Namespace
