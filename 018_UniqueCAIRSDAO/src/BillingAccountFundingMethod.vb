' Configures the generic DAO for payment method records. When a delete hits a database error, it
' raises the in-use error if the record is reported as in use, and otherwise rethrows the caught
' exception.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports System.Data.Common

Public Class BillingAccountFundingMethod
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim theSettings As New DAOBase.DAOBaseHelper(New CAIRS.Common.Actions.BillingAccountFundingMethod, "Payment Method")
        theSettings.PrimarySortField = Schema.BillingAccountFundingMethod.Fields.Payment_or_Funding_Method.ToString
        theSettings.SourceSchema = New Common.Schema.BillingAccountFundingMethod
        theSettings.Displays.InsertUpdate = "BillingAccountFundingMethod.InsertUpdate"
        theSettings.Displays.List = "BillingAccountFundingMethod.List"
        Return theSettings
    End Function

    ''' <summary>
    ''' The exception is converted only when PaymentMethodInUse returns true; any other database
    ''' failure is rethrown.
    ''' </summary>
    Protected Overrides Sub DoDelete_ManageDbException( _
ByVal ex As DbException, ByVal daoHelper As DAOHelper, _
ByVal deleteRecordGuid As Guid)
        If PaymentMethodInUse(daoHelper, deleteRecordGuid) Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else
            Throw ex
        End If
    End Sub

    ''' <summary>
    ''' Delegates to the base RecordInUse with this table's name and GUID column, so the check is
    ''' keyed on the record's GUID.
    ''' </summary>
    Private Function PaymentMethodInUse( _
        ByVal daoHelper As DAOHelper, _
        ByVal paymentMethodGuid As Guid) As Boolean
        Dim schPaymentMethod As New Schema.BillingAccountFundingMethod
        Return RecordInUse(daoHelper, paymentMethodGuid, schPaymentMethod.TableName, _
            schPaymentMethod.Fn(Schema.BillingAccountFundingMethod.Fields.GUID))
    End Function
End Class
