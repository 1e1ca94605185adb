' Gathers the details of one equipment or service charge and copies them onto an
' IBilledHistoryEquipmentCharge through TransferDataTo. Nullable inputs are resolved to defaults
' during the copy, so callers may leave them unset. The remaining values pass across unchanged,
' with Name and Notes becoming the charge's name and description.
Imports Unique.DTO.Interface.Table
Imports Unique.DTO.Table

Namespace Helpers.DTOBasic.Billing
	Public Class EquipmentBillingInfo
		Public Property Name As String
		Public Property Notes As String
		Public Property EquipmentServiceType As String
		Public Property IsServiceType As Nullable(Of Boolean)
		Public Property InstallDate As Nullable(Of DateTime)
		Public Property SiteName As String
		Public Property SiteCode As String
		Public Property SiteGUID As Guid
		Public Property SerialNumber As String
		Public Property Quantity As Nullable(Of Decimal)
		Public Property OrderOrTicketNumber As String
		Public Property AlternateOrderNumber As String
		Public Property BuildingName As String
		Public Property NameOrNumber As String
		Public Property AssignmentType As Nullable(Of BilledAssignment.ItemType)
		Public Property TypeOfServiceGuid As Guid
		Public Property IsChargeReimbursable As Boolean
		Public Property TypeOfServiceID As String
        Public Property VendorName As String
        Public Property PartName As String
        Public Property Location As String
		Public Property UnitCost As Decimal

        Public Sub TransferDataTo(ByVal copyTo As IBilledHistoryEquipmentCharge)
            copyTo.EquipmentorServiceName = Name
            copyTo.EquipmentorServiceDescription = Notes
            copyTo.PartName = PartName
            copyTo.EquipmentorServiceType = EquipmentServiceType
            ' Unset nullables fall back here: service type to False, install date to the current
            ' local date at the moment of the copy, and quantity to 1.
            copyTo.IsServiceType = IsServiceType.GetValueOrDefault(False)
            copyTo.InstallDate = InstallDate.GetValueOrDefault(Now.Date)
            copyTo.SiteName = SiteName
            copyTo.SiteCode = SiteCode
            copyTo.SiteGUID = SiteGUID
            copyTo.SerialNumber = SerialNumber
            copyTo.Quantity = Quantity.GetValueOrDefault(1)
            ' The target names differ from the source: OrderOrTicketNumber goes to
            ' OrderorTroubleNumber and NameOrNumber to ItemNameorNumber.
            copyTo.OrderorTroubleNumber = OrderOrTicketNumber
            copyTo.BuildingName = BuildingName
            copyTo.ItemNameorNumber = NameOrNumber
			' An unset assignment type becomes TFGeneric, not the TelecomDirectory default used by
			' the called-number classes.
			copyTo.ItemType = AssignmentType.GetValueOrDefault(BilledAssignment.ItemType.TFGeneric)
            copyTo.TypeOfServiceGUID = TypeOfServiceGuid
            copyTo.IsChargeReimbursable = IsChargeReimbursable
            copyTo.TypeOfServiceID = TypeOfServiceID
            copyTo.VendorName = VendorName
            copyTo.Location = Location
        End Sub
	End Class
End Namespace
