' Holds one call record as a flat set of auto-properties, each implementing the InterfaceDTO
' member of the same name so callers can work through the interface instead of this class. There
' is no constructor, logic or validation: values are stored exactly as assigned, and a new
' instance leaves strings as Nothing and value-type properties at their type defaults.
Namespace Helpers.DTOAuto.CallRecord
''' <summary>
''' Runtime serialization writes the compiler-generated backing field of each auto-property, so
''' renaming a property can stop data stored earlier from being read back.
''' </summary>
<Serializable()>
Public Class DTOBasic
    Implements InterfaceDTO

    Public Property GUID As Guid Implements InterfaceDTO.GUID
    Public Property BACGUID As Guid Implements InterfaceDTO.BACGUID
    Public Property BASGUID As Guid Implements InterfaceDTO.BASGUID
    Public Property OrgGUID As Guid Implements InterfaceDTO.OrgGUID
    Public Property SiteGUID As Guid Implements InterfaceDTO.SiteGUID
    Public Property SwitchGUID As Guid Implements InterfaceDTO.SwitchGUID
    ''' <summary>
    ''' CallDate and DateCalled are independent DateTime properties, and setting one leaves the
    ''' other unchanged, so code that reads both must fill both.
    ''' </summary>
    Public Property CallDate As DateTime Implements InterfaceDTO.CallDate
    Public Property Extension As String Implements InterfaceDTO.Extension
    Public Property CallType As String Implements InterfaceDTO.CallType
    Public Property AuthCode As String Implements InterfaceDTO.AuthCode
    Public Property Country As String Implements InterfaceDTO.Country
    Public Property State As String Implements InterfaceDTO.State
    Public Property City As String Implements InterfaceDTO.City
    Public Property CalledNumber As String Implements InterfaceDTO.CalledNumber
    Public Property Trunk As String Implements InterfaceDTO.Trunk
    Public Property Cost As Decimal Implements InterfaceDTO.Cost
    Public Property Duration As Double Implements InterfaceDTO.Duration
    Public Property BilledHistoryGUID As Guid Implements InterfaceDTO.BilledHistoryGUID
    Public Property ExtensionUpdated As Boolean Implements InterfaceDTO.ExtensionUpdated
    Public Property ForeignCurrency As Decimal Implements InterfaceDTO.ForeignCurrency
    Public Property CellPhoneImported As Boolean Implements InterfaceDTO.CellPhoneImported
    Public Property VendorMediaImportProjectGUID As Guid Implements InterfaceDTO.VendorMediaImportProjectGUID
    Public Property VendorMediaImportPrjFileGUID As Guid Implements InterfaceDTO.VendorMediaImportPrjFileGUID
    Public Property VendorMediaImportPrjGroupGUID As Guid Implements InterfaceDTO.VendorMediaImportPrjGroupGUID
    ''' <summary>
    ''' CallDuration is an Integer kept apart from the Double Duration with no conversion between
    ''' them, and Minutes and YearMonth are free strings with no format check.
    ''' </summary>
    Public Property CallDuration As Integer Implements InterfaceDTO.CallDuration
    Public Property Minutes As String Implements InterfaceDTO.Minutes
    Public Property YearMonth As String Implements InterfaceDTO.YearMonth
    Public Property IsBilled As Boolean Implements InterfaceDTO.IsBilled
    Public Property DateCalled As DateTime Implements InterfaceDTO.DateCalled
    Public Property IsPriced As Boolean Implements InterfaceDTO.IsPriced
    Public Property SubscriberGUID As Guid Implements InterfaceDTO.SubscriberGUID

End Class
End Namespace
