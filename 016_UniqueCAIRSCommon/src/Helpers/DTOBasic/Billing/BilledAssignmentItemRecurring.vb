' Holds one billed recurring charge line with its billing period and account, and exposes the same
' record through three views: as an equipment charge, as an organization record and as a site
' record. Organization and site members each satisfy several interface members at once, so a
' caller reading Name through the organization view and OrganizationName through the billed-item
' view reads one stored value. Apart from Charge, which uses a private field, every member is an
' auto-property with no checks.
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Organization
Imports Unique.CAIRS.Common.Helpers.DTOBasic.Site
Imports Unique.DTO.Table
Namespace Helpers.DTOBasic.Billing
  Public Class BilledAssignmentItemRecurring
    Implements IBilledHistoryEquipmentCharge, IOrgRecord, ISiteRecord
    Private _RecurringCharge As Decimal
    ''' <summary>
    ''' BillFromDate, BillToDate and BilledAssignmentAccountGUID belong to no interface, so they are
    ''' reachable only through the concrete type; nothing checks that the from date comes before the
    ''' to date.
    ''' </summary>
    Property BillFromDate As Date
    Property BillToDate As Date
    Property BilledAssignmentAccountGUID As Guid
    ''' <summary>
    ''' Reads and writes _RecurringCharge unchanged, so zero and negative amounts are kept as given.
    ''' </summary>
    Public Property Charge As Decimal Implements IBilledHistoryEquipmentCharge.Charge
        Get
            Return _RecurringCharge
        End Get
        Set(value As Decimal)
            _RecurringCharge = value
        End Set
    End Property
    Property MissionFundedCharge As Decimal Implements IBilledHistoryEquipmentCharge.MissionFundedCharge
#Region "IBilledAssignmentItem"
    Property GUID As Guid Implements IBilledAssignmentItem.GUID
    ''' <summary>
    ''' The organization GUID doubles as the identity that the organization view reports, so two
    ''' items for the same organization share that value even when their own GUID differs.
    ''' </summary>
    Property OrganizationGUID As Guid Implements IOrgRecord.OrganizationGUID, IOrgRecord.Guid, IBilledAssignmentItem.OrganizationGUID
    Property BilledAssignmentItemGUID As Guid Implements IBilledAssignmentItem.BilledAssignmentItemGUID
    Property BilledHistoryGUID As Guid Implements IBilledAssignmentItem.BilledHistoryGUID
    Property EquipmentorServiceName As String Implements IBilledAssignmentItem.EquipmentorServiceName
    Property EquipmentorServiceDescription As String Implements IBilledAssignmentItem.EquipmentorServiceDescription
    Property PartName As String Implements IBilledAssignmentItem.PartName
    Property EquipmentorServiceType As String Implements IBilledAssignmentItem.EquipmentorServiceType
    Property IsServiceType As Boolean Implements IBilledAssignmentItem.IsServiceType
    Property InstallDate As Date Implements IBilledAssignmentItem.InstallDate
    Property SiteName As String Implements ISiteRecord.SiteName, ISiteRecord.Name, IBilledAssignmentItem.SiteName
    Property SiteCode As String Implements ISiteRecord.SiteCode, ISiteRecord.Code, IBilledAssignmentItem.SiteCode
    ''' <summary>
    ''' Through IBase.Guid the site GUID becomes the record identity, which is distinct from the
    ''' item's GUID property, since that implements only IBilledAssignmentItem.GUID.
    ''' </summary>
    Property SiteGUID As Guid Implements ISiteRecord.SiteGUID, IBase.Guid, IBilledAssignmentItem.SiteGUID
    Property SerialNumber As String Implements IBilledAssignmentItem.SerialNumber
    Property Quantity As Decimal Implements IBilledAssignmentItem.Quantity
    Property OrderorTroubleNumber As String Implements IBilledAssignmentItem.OrderorTroubleNumber
    Property BuildingName As String Implements IBilledAssignmentItem.BuildingName
    Property OrganizationName As String Implements IOrgRecord.OrganizationName, IOrgRecord.Name, IBilledAssignmentItem.OrganizationName
    Property OrganizationPath As String Implements IOrgRecord.OrganizationPath, IOrgRecord.Path, IBilledAssignmentItem.OrganizationPath
    Property OrganizationAbbreviation As String Implements IOrgRecord.OrganizationAbbreviation, IOrgRecord.Abbreviation, IBilledAssignmentItem.OrganizationAbbreviation
    Property ItemNameorNumber As String Implements IBilledAssignmentItem.ItemNameorNumber
    Property ItemType As BilledAssignment.ItemType Implements IBilledAssignmentItem.ItemType
    Property TypeOfServiceGUID As Guid Implements IBilledAssignmentItem.TypeOfServiceGUID
    Property IsChargeReimbursable As Boolean Implements IBilledAssignmentItem.IsChargeReimbursable
    Property TypeOfServiceID As String Implements IBilledAssignmentItem.TypeOfServiceID
    Property VendorName As String Implements IBilledAssignmentItem.VendorName
    Property Location As String Implements IBilledAssignmentItem.Location
    Property IsAutomaticAdjustment As Boolean Implements IBilledAssignmentItem.IsAutomaticAdjustment
#End Region
  End Class
End Namespace
