Imports Unique.CAIRS.ControlUtilities
Imports Unique.CAIRS.DTO.Table
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace UIHelper.Account
''' <summary>
''' Copies the organization from an account change into the main record's organization field, when
''' system settings allow it.
''' </summary>
Public Class OrganizationSyncHelper
    Enum AccountSource
        EquipmentAndServiceAccount
        CallAccount
        'Added for warning Three
        CustomerCode
    End Enum

    Shared Sub UpdateOrgGuidFromAccountManagementChange(ByVal amcDetails As AddModifyDisplayControl, ByVal fnOrgGuid As String, ByVal e As Unique.CoreBase.Binding.General.TargetCellUpdatedEventArgs, ByVal accountSource As AccountSource)
        'TaskID 12415 - determine whether organization should be updated based on values in SysSet table 
        If e.TargetRow.InCodeValueUpdate Then Exit Sub ' added on 6/30/09 for 10132
        Select Case accountSource
            Case AccountSource.CallAccount
                ' Each setting counts as True when it is not defined.
                If Not Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Fill Organization from Call Accounts", True) Then Exit Sub
            Case AccountSource.EquipmentAndServiceAccount
                If Not Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Fill Organization from Equipment and Service Accounts", True) Then Exit Sub
                'Added for Warnings Three
            Case AccountSource.CustomerCode
                ' For customer codes the sync runs if either setting is True, and exits only when
                ' both are False.
                If Not Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Customer Code Account code sync with Organization", True) Then
                    If Not Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Customer Code Group Name Sync with Organization", True) Then
                        Exit Sub
                    End If
                End If
                'End changes for Warning Three
            Case Else
                ' After the message, processing continues with the remaining steps.
                DisplayMessage.ShowMessage(amcDetails.FindForm, "System error.  Unable to automatically update the organization field.  This information will need to be updated manually.", "Error updating organization.", Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Information, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
        End Select

        'Information is present.  Set the organization guid associated with the call.
        Dim orgGuid As Guid = GuidHelper.ObjectToGuid(amcDetails.CurrentFieldValue(fnOrgGuid, True, False, False))

        Dim newOrgGuid As Guid = Guid.Empty
        If accountSource = AccountSource.CustomerCode Then
            ' For customer codes only a change to OrganizationID supplies an organization.
            If e.ColumnName = CustomerCodeBilledAssignmentAssoc.Fields.OrganizationGUID.ToString Then
                newOrgGuid = GuidHelper.ObjectToGuid(e.NewValue)
            End If

        Else
            'account information has changed, use the account to get the organization, since the org has changed
            If e.ColumnName = BilledAssignmentAccounts.Fields.OrganizationGUID.ToString Then
                newOrgGuid = GuidHelper.ObjectToGuid(e.NewValue)
            ElseIf e.ColumnName = BilledAssignmentAccounts.Fields.AccountGUID.ToString Then
                ' On an account change the organization is read from the row's current
                ' OrganizationGUID value.
                newOrgGuid = GuidHelper.ObjectToGuid(e.TargetRow.Value(BilledAssignmentAccounts.Fields.OrganizationGUID.ToString))
            End If
        End If

        'if the org has changed, update the call reference
        If orgGuid <> newOrgGuid AndAlso newOrgGuid <> Guid.Empty Then
            amcDetails.UpdateReferenceFieldValue(SetMain.Fields.OrganizationGUID.ToString, newOrgGuid)
        End If
    End Sub


End Class
End Namespace
