' Declares the property contract for a call record object: Guid links to related records, call
' date, location and number text, cost and duration figures, and import, billing and pricing
' flags.
Namespace Helpers.DTOAuto.CallRecord
''' <summary>
''' All Guid, DateTime and numeric members are value types. Assigning Nothing stores Guid.Empty,
''' DateTime.MinValue or zero instead of a missing value.
''' </summary>
Public Interface InterfaceDTO

    Property GUID() As System.Guid
    Property BACGUID() As System.Guid
    Property BASGUID() As System.Guid
    Property OrgGUID() As System.Guid
    Property SiteGUID() As System.Guid
    Property SwitchGUID() As System.Guid
    Property CallDate() As DateTime
    Property Extension() As String
    Property CallType() As String
    Property AuthCode() As String
    Property Country() As String
    Property State() As String
    Property City() As String
    Property CalledNumber() As String
    Property Trunk() As String
    ''' <summary>
    ''' Decimal keeps base-10 amounts such as 0.10 exact, where Double would round them.
    ''' </summary>
    Property Cost() As Decimal
    Property Duration() As Double
    Property BilledHistoryGUID() As Guid
    Property ExtensionUpdated() As Boolean
    Property ForeignCurrency As Decimal
    Property CellPhoneImported() As Boolean
    Property VendorMediaImportProjectGUID() As Guid
    Property VendorMediaImportPrjFileGUID() As Guid
    Property VendorMediaImportPrjGroupGUID() As Guid
    ''' <summary>
    ''' Nothing here ties CallDuration, Duration and Minutes together, nor CallDate and DateCalled;
    ''' each is read and set on its own.
    ''' </summary>
    Property CallDuration As Integer
    Property Minutes As String
    ''' <summary>
    ''' As a String, YearMonth has no enforced format.
    ''' </summary>
    Property YearMonth As String
    Property IsBilled() As Boolean
    Property DateCalled() As DateTime
    Property IsPriced() As Boolean
    Property SubscriberGUID() As Guid

End Interface
End Namespace
