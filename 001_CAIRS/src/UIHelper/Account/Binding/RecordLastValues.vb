Imports Unique.CoreBase.Binding.ADONet.Tools
Imports Unique.CoreBase.Binding.ADONet.Tools.ChangeManager
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.DTO.Table
Imports Unique.Framework

Namespace UIHelper.Account.Binding

    ''' <summary>
    ''' Snapshot of the last account selection. A match against the next snapshot means the
    ''' dropdowns need not be refreshed.
    ''' </summary>
    Friend Class RecordLastValues
        Inherits ValueBase(Of RecordLastValues)

        ' this is needed for the bill allocation screen
        ' where we display account info by call appearance
        ' but need to know what the account was last time
        ' to see what we should advance.

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Copies the five selection fields from the row values, while NeedEntireDropdown stays
        ''' False.
        ''' </summary>
        Public Shared Function NewGeneral(ByVal values As BilledAssignment.Account.FieldValueClass) As RecordLastValues

            Dim ret As New RecordLastValues
            ret.ChargeType = values.ChargeType
            ret.AccountGuid = values.BillingAccountGUID
            ret.SiteGuid = values.SiteGUID
            ret.OrgGuid = values.OrganizationGUID
            ret.SubscriberGuid = values.SubscriberGUID

            Return ret

        End Function

        Public Shared Function NewForAccount(ByVal values As BilledAssignment.Account.FieldValueClass,
                                             ByVal needEntireDropdown As Boolean) As RecordLastValues

            Dim ret As RecordLastValues = NewGeneral(values)
            ret.NeedEntireDropdown = needEntireDropdown

            ret.AccountGuid = Guid.Empty 'Account changed, need to clear Account to force the new Account to be set
            If IsOrganizationFilteredByAccount() Then
                ret.OrgGuid = Guid.Empty 'If Org is filtered by Account, the new Account may have a different Org
            End If
            ret.SubscriberGuid = values.SubscriberGUID

            Return ret

        End Function

        ''' <summary>
        ''' For a new organization, subscriber and site are cleared and charge type is reset to all
        ''' charges. The account is kept only when organizations are filtered by account.
        ''' </summary>
        Public Shared Function NewForOrganization(ByVal values As BilledAssignment.Account.FieldValueClass,
                                                  ByVal needEntireDropdown As Boolean) As RecordLastValues

            Dim ret As RecordLastValues = NewGeneral(values)
            ret.NeedEntireDropdown = needEntireDropdown

            ret.OrgGuid = Guid.Empty 'Org changed, need to clear Org to force the new Org to be set
            ret.SubscriberGuid = Guid.Empty 'New org, need to clear subscriber
            ret.ChargeType = BilledAssignmentAccounts.ChargeType.All_Charges 'reset to defaults
            ret.SiteGuid = Guid.Empty 'reset to defaults
            If (Not IsOrganizationFilteredByAccount()) Then
                ret.AccountGuid = Guid.Empty 'If Org is not filtered by Account, the new Org may have a different Account
            End If

            Return ret

        End Function

        Public Property AccountGuid As Guid
        Public Property ChargeType As BilledAssignmentAccounts.ChargeType
        Public Property SiteGuid As Guid
        Public Property OrgGuid As Guid
        Public Property SubscriberGuid As Guid
        Public Property NeedEntireDropdown As Boolean

        ''' <summary>
        ''' Every selection field must be equal. When compareObj needs the entire dropdown and this
        ''' one does not, there is no match, but the reverse still matches, so the comparison is not
        ''' symmetric.
        ''' </summary>
        Public Overrides Function Match(ByVal compareObj As RecordLastValues) As Boolean

            If (AccountGuid <> compareObj.AccountGuid) Then
                ' AccountGuid is not a UID
                Return False
            ElseIf ChargeType <> compareObj.ChargeType Then
                Return False
            ElseIf SiteGuid <> compareObj.SiteGuid Then
                Return False
            ElseIf OrgGuid <> compareObj.OrgGuid Then
                Return False
            ElseIf SubscriberGuid <> compareObj.SubscriberGuid Then
                Return False
            Else
                If compareObj.NeedEntireDropdown AndAlso Not NeedEntireDropdown Then
                    Return False
                End If
                Return True
            End If

        End Function

        Friend Shared Function IsOrganizationFilteredByAccount() As Boolean
            ' The setting is read on each call, with False passed as the default.
            Return (SystemSetting.LoadStandard.GetBoolean("Filter Organizations By Account", False))
        End Function

    End Class

End Namespace
