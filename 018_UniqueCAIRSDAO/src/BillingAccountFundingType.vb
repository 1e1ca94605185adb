' Data access for payment or funding type records, built the same way as the location class.
' Settings supplies the action class, the "Payment Type" display name, the sort column, the schema
' and the display keys. On a database error during delete, a type that is still referenced gives
' an item-in-use error; any other error is rethrown.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Schema.BillingAccountFundingType
Imports System.Data.Common

Public Class BillingAccountFundingType
    Inherits DAOBase

    ''' <summary>
    ''' The primary sort column is the enum member's name, passed through ToString in Settings.
    ''' </summary>
    Private Const PRIMARY_SORT As CAIRS.Common.Schema.BillingAccountFundingType.Fields = Fields.Payment_or_Funding_Type

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' This is Shared because it is evaluated as the MyBase.New argument, before any instance
    ''' members can be used.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim returnValue As New DAOBaseHelper(New Actions.BillingAccountFundingType, "Payment Type")
        returnValue.PrimarySortField = PRIMARY_SORT.ToString
        returnValue.SourceSchema = New CAIRS.Common.Schema.BillingAccountFundingType
        returnValue.Displays.InsertUpdate = "BillingAccountFundingType.InsertUpdate"
        returnValue.Displays.List = "BillingAccountFundingType.List"
        Return returnValue
    End Function


    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As DbException, ByVal daoHelper As DAOHelper, _
     ByVal deleteRecordGuid As System.Guid)
        ' The in-use check runs only after the database has already rejected the delete, so it
        ' decides only which error the caller sees.
        If PaymentTypeInUse(daoHelper, deleteRecordGuid) Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else

            Throw ex
        End If
    End Sub

    Private Function PaymentTypeInUse(ByVal daoHelper As DAOHelper, _
                                          ByVal paymentTypeGuid As System.Guid) As Boolean
        ' The schema object is created only to read the table name and the GUID column name that
        ' RecordInUse needs.
        Dim payTypeForeignKey As New CAIRS.Common.Schema.BillingAccountFundingType
        Return RecordInUse(daoHelper, _
                           paymentTypeGuid, _
                           payTypeForeignKey.TableName, _
                           payTypeForeignKey.Fn(Fields.GUID) _
                           )
    End Function
End Class
