' Holds one billed charge line as a plain data object, consumed through
' IBilledHistoryEquipmentCharge and the IBilledAssignmentItem members that come with it; every
' member is an auto-property except Charge, which reads and writes a private field.
Imports Unique.DTO.Table

Namespace Helpers.DTOBasic.Billing
  Public Class BilledAssignmentItemOneTime
    Implements IBilledHistoryEquipmentCharge
    ''' <summary>
    ''' Backing store for Charge; the setter keeps any value unchanged, so zero, negative or
    ''' many-decimal amounts pass straight through, e.g. setting 12.345 reads back as 12.345.
    ''' </summary>
    Private _OneTimeCharge As Decimal
    Public Property Charge As Decimal Implements IBilledHistoryEquipmentCharge.Charge
        Get
            Return _OneTimeCharge
        End Get
        Set(value As Decimal)
            _OneTimeCharge = value
        End Set
    End Property
    ''' <summary>
    ''' Kept apart from Charge and never derived from it; nothing here ties the two amounts
    ''' together, so callers must set each one themselves.
    ''' </summary>
    Property MissionFundedCharge As Decimal Implements IBilledHistoryEquipmentCharge.MissionFundedCharge
#Region "IBilledAssignmentItem"
    ''' <summary>
    ''' The class names only IBilledHistoryEquipmentCharge, so these IBilledAssignmentItem
    ''' implementations compile only because that interface inherits IBilledAssignmentItem.
    ''' </summary>
    Property GUID As Guid Implements IBilledAssignmentItem.GUID
    Property OrganizationGUID As Guid Implements IBilledAssignmentItem.OrganizationGUID
    Property BilledAssignmentItemGUID As Guid Implements IBilledAssignmentItem.BilledAssignmentItemGUID
    Property BilledHistoryGUID As Guid Implements IBilledAssignmentItem.BilledHistoryGUID
    Property EquipmentorServiceName As String Implements IBilledAssignmentItem.EquipmentorServiceName
    Property EquipmentorServiceDescription As String Implements IBilledAssignmentItem.EquipmentorServiceDescription
    Property PartName As String Implements IBilledAssignmentItem.PartName
    Property EquipmentorServiceType As String Implements IBilledAssignmentItem.EquipmentorServiceType
    Property IsServiceType As Boolean Implements IBilledAssignmentItem.IsServiceType
    ''' <summary>
    ''' A non-nullable Date, so an item that never had it set reports Date.MinValue rather than
    ''' Nothing; the Guid members likewise default to Guid.Empty.
    ''' </summary>
    Property InstallDate As Date Implements IBilledAssignmentItem.InstallDate
    Property SiteName As String Implements IBilledAssignmentItem.SiteName
    Property SiteCode As String Implements IBilledAssignmentItem.SiteCode
    Property SiteGUID As Guid Implements IBilledAssignmentItem.SiteGUID
    Property SerialNumber As String Implements IBilledAssignmentItem.SerialNumber
    ''' <summary>
    ''' Decimal, so fractional quantities such as 2.5 are kept exactly rather than rounded.
    ''' </summary>
    Property Quantity As Decimal Implements IBilledAssignmentItem.Quantity
    Property OrderorTroubleNumber As String Implements IBilledAssignmentItem.OrderorTroubleNumber
    Property BuildingName As String Implements IBilledAssignmentItem.BuildingName
    Property OrganizationName As String Implements IBilledAssignmentItem.OrganizationName
    Property OrganizationPath As String Implements IBilledAssignmentItem.OrganizationPath
    Property OrganizationAbbreviation As String Implements IBilledAssignmentItem.OrganizationAbbreviation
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
