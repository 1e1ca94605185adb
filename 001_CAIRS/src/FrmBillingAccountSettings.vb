Option Strict On
Imports Unique
Imports UniqueWPFToolKit
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.BillingAccount
Public Class FrmBillingAccountSettings : Implements IStandardDataForm

    Private WithEvents m_treeCallType As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController

    ''' <summary>
    ''' Sent as the AccountType parameter of the preference query in LoadData, so the AccountType
    ''' property must be set before LoadData runs; otherwise the enum's default value is sent.
    ''' </summary>
    Private m_AccountType As Account_Type

    ''' <summary>
    ''' True when either the call type tree or the report preference control reports pending edits.
    ''' </summary>
    Public ReadOnly Property HasChanges As Boolean Implements IStandardDataForm.HasChanges
        Get
            If HasCallTypeChanges() OrElse HasReportPreferenceChanges() Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Private Function HasCallTypeChanges() As Boolean
        ' The tree is only created in LoadData, so before loading this reports no changes.
        If Me.m_treeCallType IsNot Nothing AndAlso Me.m_treeCallType.HasChanges Then
            Return True
        End If
        Return False
    End Function

    Private Function HasReportPreferenceChanges() As Boolean
        Return Me.amcReportPreference.HasChanges(True)
    End Function

    Public Function LoadData(ByVal recordGuid As System.Guid) As Boolean Implements IStandardDataForm.LoadData
        Dim oModelState As New Unique.Utilities.ModelState("BillingReportGenerationPreferenceAccount.SELECT")
        oModelState.HashTable.Item("AccountGUID") = recordGuid
        oModelState.HashTable.Item("AccountType") = Me.m_AccountType
        ' On a failed transfer the preference control is not initialized and keeps the exception
        ' instead.
        If WinController.TransferControl(oModelState, Me, True) Then
            amcReportPreference.LoadException = Nothing
            amcReportPreference.Initialize(oModelState, 0, Nothing)
        Else
            amcReportPreference.LoadException = oModelState.Exception
        End If

        ' A new controller is built on every call, replacing any earlier one, and its load runs
        ' asynchronously, so LoadData returns True before the call types arrive.
        Me.m_treeCallType = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.grdCallTypes.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Actions.BillingAccountExcludeCallTypes, "Call Types to Exclude from Printed PDF Bills"))
        Me.m_treeCallType.LoadDataAsync(recordGuid)
        Return True
    End Function

    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        ' Preferences are saved before call types, and a failed tree save returns False without
        ' undoing the preference save.
        If HasReportPreferenceChanges() Then
            amcReportPreference.Save("BillingReportGenerationPreferenceAccount.UPDATE", True, True)
        End If

        If HasCallTypeChanges() Then
            If Not Me.m_treeCallType.SaveData Then Return False
        End If

        Return True
    End Function

#Region " Grid Tree - m_treeCallType code "

    Private Sub m_treeCallType_AfterRowAdded(sender As Object, e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeCallType.AfterRowAdded

        ' Each row added in the tree gets the tree's primary search GUID as its billing account
        ' key.
        e.rowManagerForNewRow.UpdateFieldIfFound(BillingAccountExcludeCallTypes.Fields.BillingAccountGUID.ToString, Me.m_treeCallType.PrimarySearchGuid)

    End Sub

#End Region

    ''' <summary>
    ''' Write-only; its value is read only by LoadData.
    ''' </summary>
    Public WriteOnly Property AccountType As Account_Type
        Set(value As Account_Type)
            Me.m_AccountType = value
        End Set
    End Property

End Class
