' Pairs each DTOBasic property name with a nullable Integer, giving one optional whole number per
' call-record field, where Nothing means no value was set. The class is a plain property bag with
' no logic; it is neither marked Serializable nor an InterfaceDTO implementation.
Namespace Helpers.DTOAuto.CallRecord
Public Class Position
      Public Property GUID As Integer?
    Public Property BACGUID As Integer?
    Public Property BASGUID As Integer?
    Public Property OrgGUID As Integer?
    Public Property SiteGUID As Integer?
    Public Property SwitchGUID As Integer?
    Public Property CallDate As Integer?
    Public Property Extension As Integer?
    Public Property CallType As Integer?
    Public Property AuthCode As Integer?
    Public Property Country As Integer?
    Public Property State As Integer?
    Public Property City As Integer?
    Public Property CalledNumber As Integer?
    Public Property Trunk As Integer?
    Public Property Cost As Integer?
    Public Property Duration As Integer?
    Public Property BilledHistoryGUID As Integer?
    Public Property ExtensionUpdated As Integer?
    Public Property ForeignCurrency As Integer?
    Public Property CellPhoneImported As Integer?
    Public Property VendorMediaImportProjectGUID As Integer?
    Public Property VendorMediaImportPrjFileGUID As Integer?
    Public Property VendorMediaImportPrjGroupGUID As Integer?
    Public Property CallDuration As Integer?
    Public Property Minutes As Integer?
    Public Property YearMonth As Integer?
    Public Property IsBilled As Integer?
    Public Property DateCalled As Integer?
    Public Property IsPriced As Integer?
    ''' <summary>
    ''' Nothing in either class keeps this member list in step with DTOBasic, so a field added there
    ''' needs a matching property added here by hand if the two are to stay paired.
    ''' </summary>
    Public Property SubscriberGUID As Integer?

End Class
End Namespace
