Namespace Helpers.DAOCore.Billing.CallRecord.Sync

Partial Friend Class UpdateCallsByBilledAssignmentFromCallNumber
    Inherits UpdateCallsForExtensionBase

    Private m_schAccount As Schema.View.BilledAssignmentGetAccountForCallSync

    ''' <summary>
    ''' Private; use DoUpdate.
    ''' </summary>
    Private Sub New(props As CallUpdateProperties)
        MyBase.New(props)
    End Sub

    ''' <summary>
    ''' Created on first use and reused by ConfigureBuilder and the apply subquery.
    ''' </summary>
    Protected ReadOnly Property SchAccount As Schema.View.BilledAssignmentGetAccountForCallSync
        Get
            If m_schAccount Is Nothing Then
                m_schAccount = New Schema.View.BilledAssignmentGetAccountForCallSync
            End If
            Return m_schAccount
        End Get
    End Property

#Region "Basic select SQL structure"

    ''' <summary>
    ''' The clauses must be emitted in statement order: UPDATE/SET, extension-updated, FROM, CROSS
    ''' APPLY, WHERE.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        ' update the BACGuid field in CallRecord using the BACGuid & org guid in the Billed Account schema
        ConfigureBuilder_BuildUpdate(sqlBuilder, SchAccount)
        Me.ConfigureBuilder_AddExtensionUpdated(sqlBuilder, Me.SchAccount.Fn(Schema.View.BilledAssignmentGetAccountForCallSync.Fields.Start_Billing_Date, True))

        ConfigureBuilder_AddFromClause(sqlBuilder)

        ConfigureBuilder_AddApplyClause(sqlBuilder, Me.SchAccount)

        ConfigureBuilder_AddWhereClause(sqlBuilder)
    End Sub

    ''' <summary>
    ''' Selects at most one account row for a call. The row must have Number equal to the call's
    ''' Extension and a billing range that covers Date_Called. When the setting is on, the site must
    ''' match as well.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder_CreateSelectFromAccount(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        ' NOTE: the name for the accountNumberPlanStartDate field is the same name as the EffectiveStartDate fieldname
        ' which is also included in the select clause to update CallRecord.EffectiveStartDate
        Dim accountNumberPlanStartDate As String
        accountNumberPlanStartDate = Me.SchAccount.Fn(Schema.View.BilledAssignmentGetAccountForCallSync.Fields.Start_Billing_Date, False)

        ' NOTE: the name for the accountNumberPlanEndDate field is the same name as the EffectiveEndDate fieldname
        ' which is also included in the select clause to update CallRecord.EffectiveEndDate
        ' if the EndBillingDate in BilledAssignmentAccounts is not NULL, then the billed account is assigned to a Subscriber
        ' when the account was updated in UpdateBilledAssignmentAccounts or 
        ' when accounts were first added to Billed Assignments Accounts
        Dim accountNumberPlanEndDate As String
        accountNumberPlanEndDate = Me.SchAccount.Fn(Schema.View.BilledAssignmentGetAccountForCallSync.Fields.End_Billing_Date, False)

        sqlBuilder.AddSelectClause()
        ' TOP 1 keeps one account per call even when several rows match the extension and date.
        sqlBuilder.AddTopClause(1)

        ' <<select the fields from schAccount>>

        sqlBuilder.AddRawSQLText(Me.SchAccount.FnBACGuid(False))

        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(Me.SchAccount.FnOrganizationGUID(False))

        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(Me.SchAccount.FnSubscriberGUID(False))

        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(Me.SchAccount.FnSiteGUID(False))

        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(Me.SchAccount.FnCustomerCodeGUID(False))

        ' add accountNumberPlanStartDate, effectiveStartDate field is the same name as accountNumberPlanStartDate field
        ' This is used to set the EffectiveStartDate in CallRecord
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(accountNumberPlanStartDate)

        ' add accountNumberPlanEndDate, EffectiveEndDate field is the same name as accountNumberPlanenddate field.
        ' This is used to set the EffectiveEndDate in CallRecord
        sqlBuilder.AddCommaToSQLText()
        sqlBuilder.AddRawSQLText(accountNumberPlanEndDate)

        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(Me.SchAccount.ViewName)
        sqlBuilder.AddWhereClause()

        ' find the numberplanstartdate and numberplanenddate for the extension with the assigned scope
        ' associated to a subscriber

        sqlBuilder.AddCompareFieldExpression(Me.SchAccount.Fn(Schema.View.BilledAssignmentGetAccountForCallSync.Fields.Number, False), "=", Me.Sch.Fn(Schema.CallRecord.Fields.Extension, False))

        ' When the setting is off, an account on any site with a matching number qualifies.
        If GetSettingUsePrimaryBillingSiteInNumberPlanForCallRecordUpdate() = True Then
            sqlBuilder.AddAndClause()
            sqlBuilder.AddCompareFieldExpression(
                Me.SchAccount.Fn(Schema.View.BilledAssignmentGetAccountForCallSync.Fields.SiteGUID, False),
                "=", Me.Sch.Fn(Schema.CallRecord.Fields.SiteGUID, False)
            )
        End If

        Dim callDate As String
        sqlBuilder.AddAndClause()
        callDate = Me.Sch.Fn(Schema.CallRecord.Fields.Date_Called, False)

        ' The start bound is inclusive, so a call on the Start_Billing_Date itself matches.
        sqlBuilder.AddCompareFieldExpression(
                accountNumberPlanStartDate, "<=", callDate
        )


        sqlBuilder.AddAndClause()
        ' A NULL End_Billing_Date means the range is open. Any call on or after the start date
        ' matches, and a call on the end date also matches.
        sqlBuilder.AddCompareFieldOrNullExpression(
            accountNumberPlanEndDate, ">=", callDate
        )

    End Sub

#End Region

    ''' <summary>
    ''' Runs the update twice on one instance: first as constructed, then with IsForFailedCalls set
    ''' to True. The flag is never set back, so the second pass must stay last.
    ''' </summary>
    Public Shared Sub DoUpdate(props As CallUpdateProperties)
        Using calls As New UpdateCallsByBilledAssignmentFromCallNumber(props)
            calls.UpdateCalls()
            calls.IsForFailedCalls = True
            calls.UpdateCalls()
        End Using
    End Sub

    Protected Overrides Function GetProcessName() As String
        Return "update calls from billed assignment"
    End Function

End Class

End Namespace
