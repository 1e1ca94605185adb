' Writes the owning organization, the subscriber and the optional BAC, site and customer code onto
' call records. It finds the account whose number equals the call's authorization code. DoUpdate
' runs two passes on one instance: first over unprocessed calls, then, after IsForFailedCalls is
' set, over calls marked failed by the first pass or an earlier run. Only calls whose auth code is
' not an empty string are considered.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System
Imports Unique.CAIRS.Common.Helpers.DAOCore.Organizational
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Helpers.DAOCore.Billing.CallRecord.Sync

    Friend Class UpdateCallsFromAuthCode
        Inherits UpdateCallsBase

        Public Shared Sub DoUpdate(ByVal props As CallUpdateProperties)
            Using proc = New UpdateCallsFromAuthCode(props)
                ' Exceptions from either pass reach the caller. No progress message is logged for
                ' them here, though Using still disposes the command.
                proc.UpdateCalls()
                ' Setting this rebuilds the command with CROSS APPLY and the Extension_Updated =
                ' False filter.
                proc.IsForFailedCalls = True
                proc.UpdateCalls()
            End Using
        End Sub

        Private Sub New(ByVal props As CallUpdateProperties)
            MyBase.New(props)
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            ' The order matters. BuildUpdate ends with a comma that AddExtensionUpdated follows,
            ' and the FROM must come before the APPLY.
            ConfigureBuilder_BuildUpdate(sqlBuilder, SchAccount)
            ' The organization field of the applied account row decides success: null means no
            ' account matched.
            ConfigureBuilder_AddExtensionUpdated(sqlBuilder, SchAccount.FnOrganizationGUID(True))
            ConfigureBuilder_AddFromClause(sqlBuilder)
            ConfigureBuilder_AddApplyClause(sqlBuilder, SchAccount)
            ConfigureBuilder_AddWhereClause(sqlBuilder)
        End Sub

        Protected Overrides Sub ConfigureBuilder_AddWhereClause_AddCustomSearch(ByVal sqlBuilder As ICommandBuilder)
            Dim fnAuthCode = Sch.Fn(Schema.CallRecord.Fields.Auth_Code)
            With sqlBuilder
                .AddAndClause()
                .AddSQLExpression(fnAuthCode, "<>", String.Empty, DbType.String)
            End With
        End Sub

        Protected Overrides Sub ConfigureBuilder_CreateSelectFromAccount(ByVal sqlBuilder As ICommandBuilder)
            With sqlBuilder
                .AddSelectClause()
                ' TOP 1 takes a single account row, so a call is never joined to several accounts.
                .AddTopClause(1)
                ' The column list matches the fields ConfigureBuilder_BuildUpdate writes,
                ' including the optional BAC, site and customer code columns.
                If (SchAccount.HasBACGuid) Then
                    .Add(SchAccount.FnBACGuid)
                    .AddCommaToSQLText()
                End If
                .Add(SchAccount.FnOrganizationGUID)
                .AddCommaToSQLText()
                .Add(SchAccount.FnSubscriberGUID)
                If (SchAccount.HasSiteGuid) Then
                    .AddCommaToSQLText()
                    .Add(SchAccount.FnSiteGUID)
                End If
                If (SchAccount.HasCustomerCodeGUID) Then
                    .AddCommaToSQLText()
                    .Add(SchAccount.FnCustomerCodeGUID(False))
                End If
                .AddFromClause()
                .Add(SchAccount.TableOrViewName)
                .AddWhereClause()
                ' Ties the subquery to the outer call row: account number = call Auth_Code.
                .AddCompareFieldExpression(SchAccount.FnNumber, "=", Sch.Fn(Schema.CallRecord.Fields.Auth_Code))
            End With
        End Sub

        Protected ReadOnly Property SchAccount As IUpdateCalls
            Get
                ' Created on first access and kept for the life of the instance, across both
                ' passes.
                If (m_schAccount Is Nothing) Then m_schAccount = New AuthorizationCode()
                Return m_schAccount
            End Get
        End Property
        Private m_schAccount As IUpdateCalls

        Protected Overrides Function GetProcessName() As String
            Return "update calls for authorization code"
        End Function

    End Class

End Namespace
