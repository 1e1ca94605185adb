Imports Unique.DTO.Table

Namespace Helpers.DTOBasic.Billing
''' <summary>
''' One billed assignment item as the billing run reads it: its keys, the equipment or service it
''' is, where it is installed and for which organization, and how it is charged.
''' </summary>
Public Interface IBilledAssignmentItem
    Property GUID As Guid
    Property OrganizationGUID As Guid
    Property BilledAssignmentItemGUID As Guid
    Property BilledHistoryGUID As Guid
    Property EquipmentorServiceName As String
    Property EquipmentorServiceDescription As String
    Property PartName As String
    Property EquipmentorServiceType As String
    Property IsServiceType As Boolean
    Property InstallDate As Date
    Property SiteName As String
    Property SiteCode As String
    Property SiteGUID As Guid
    Property SerialNumber As String
    Property Quantity As Decimal
    Property OrderorTroubleNumber As String
    Property BuildingName As String
    Property OrganizationName As String
    Property OrganizationPath As String
    Property OrganizationAbbreviation As String
    Property ItemNameorNumber As String
    Property ItemType As BilledAssignment.ItemType
    Property TypeOfServiceGUID As Guid
    Property IsChargeReimbursable As Boolean
    Property TypeOfServiceID As String
    Property VendorName As String
    Property Location As String
    Property IsAutomaticAdjustment As Boolean
End Interface
End Namespace
