' Data access for payment or funding location records. The constructor hands the base class a
' helper from Settings, which sets the action class, display name, sort column, schema and display
' keys. The override handles a database error raised on delete: if the location is still
' referenced, the error becomes an item-in-use error; otherwise it is rethrown.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema.BillingAccountFundingLocation
Imports System.Data.Common

Public Class BillingAccountFundingLocation
    Inherits DAOBase

    ''' <summary>
    ''' The list sort column is the enum member's name, because Settings turns this value into a
    ''' string with ToString.
    ''' </summary>
    Private Const PRIMARY_SORT As CAIRS.Common.Schema.BillingAccountFundingLocation.Fields = Fields.Payment_or_Funding_Location

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' This must be Shared because it is called in the argument to MyBase.New, before the instance
    ''' exists. It builds the whole configuration, so each new instance gets its own helper object.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim returnValue As New DAOBaseHelper(New Actions.BillingAccountFundingLocation, "Payment Location")
        returnValue.PrimarySortField = PRIMARY_SORT.ToString
        returnValue.SourceSchema = New CAIRS.Common.Schema.BillingAccountFundingLocation
        returnValue.Displays.InsertUpdate = "BillingAccountFundingLocation.InsertUpdate"
        returnValue.Displays.List = "BillingAccountFundingLocation.List"
        Return returnValue
    End Function


    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As DbException, ByVal daoHelper As DAOHelper, _
     ByVal deleteRecordGuid As System.Guid)
        ' The record's GUID is checked against its own table and GUID column through the base
        ' RecordInUse, so the result depends on how RecordInUse treats that pair.
        If PaymentLocationInUse(daoHelper, deleteRecordGuid) Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else

            ' Any database error on a location that is not in use reaches the caller unchanged in
            ' type.
            Throw ex
        End If
    End Sub

    Private Function PaymentLocationInUse(ByVal daoHelper As DAOHelper, _
                                          ByVal payLocationGuid As System.Guid) As Boolean
        Dim payForeignKey As New CAIRS.Common.Schema.BillingAccountFundingLocation
        Return RecordInUse(daoHelper, _
                           payLocationGuid, _
                           payForeignKey.TableName, _
                           payForeignKey.Fn(Fields.GUID) _
                           )
    End Function
End Class
