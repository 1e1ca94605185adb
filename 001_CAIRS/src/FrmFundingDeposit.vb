Option Strict On
Option Explicit On
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController

''' <summary>
''' The payments (funding deposits) of a billing account: BillingAccountFunding.LIST, whose parent
''' is the billing account GUID, with its insert, update and delete actions. Shown by the billing
''' account window beside the adjustments (FrmAccountAdjustments); new rows are the account's, and
''' the window saves them with the account and hears of each save (FormDataUpdated) to refresh the
''' account's funding figures.
''' </summary>
Public Class FrmFundingDeposit
    Inherits FrmGenericListDetails

    Private ReadOnly m_topPhoneNumber As String
    Private ReadOnly m_accountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type

    ''' <param name="topPhoneNumber">The account's main number, shown in the caption (may be empty).</param>
    ''' <param name="accountType">The kind of the account the payments belong to.</param>
    Public Sub New(ByVal topPhoneNumber As String, ByVal accountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type)
        MyBase.New(New UniqueActionSet(Unique.CAIRS.Common.Actions.BillingAccountFunding.List, Nothing, Unique.CAIRS.Common.Actions.BillingAccountFunding.Insert, Unique.CAIRS.Common.Actions.BillingAccountFunding.Update, Unique.CAIRS.Common.Actions.BillingAccountFunding.Delete, PaymentsCaption(topPhoneNumber)), True, False)
        m_topPhoneNumber = topPhoneNumber
        m_accountType = accountType
    End Sub

    Private Shared Function PaymentsCaption(ByVal topPhoneNumber As String) As String
        If String.IsNullOrEmpty(topPhoneNumber) Then Return "Payments"
        Return "Payments - " & topPhoneNumber
    End Function

    ''' <summary>The kind of the account whose payments are listed.</summary>
    Public ReadOnly Property AccountType As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type
        Get
            Return m_accountType
        End Get
    End Property

    ''' <summary>
    ''' Loads the payments of the account; the account is both the record and the parent the
    ''' account window passes, so the list is the parent's.
    ''' </summary>
    Public Function LoadDetails(ByVal detailRecordGuid As System.Guid, ByVal parentSearchGuid As System.Guid) As Boolean
        Return LoadData(parentSearchGuid)
    End Function

    ''' <summary>A new payment is the account's the list was loaded for.</summary>
    Private Sub FrmFundingDeposit_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles Me.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.BillingAccountFunding.Fields.BillingAccountGUID.ToString(), SearchGuid)
    End Sub

    ''' <summary>Saves the payments; after a save of changes the forms listening (the account window) are told.</summary>
    Protected Overrides Function DoSave() As Boolean
        Dim hadChanges As Boolean = HasChanges
        If Not MyBase.DoSave() Then Return False
        If hadChanges Then RaiseFormDataUpdatedEvent(Me)
        Return True
    End Function

End Class
