' Writes owner fields onto call records by matching each call's extension against an account
' listing chosen by a subclass. BaseUpdateCallsFromDirectory builds the same UPDATE ... APPLY
' statement as the auth code update but matches on Extension. It also inherits the auth-code and
' toll-ticket operator filters from UpdateCallsForExtensionBase. UpdateCallsFromDirectoryLine
' supplies the directory line listing and runs two passes: unprocessed calls first, then calls
' marked failed.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System
Imports Unique.CAIRS.Common.Helpers.DAOCore.Organizational
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Helpers.DAOCore.Billing.CallRecord.Sync

    Partial Friend MustInherit Class BaseUpdateCallsFromDirectory
        Inherits UpdateCallsForExtensionBase

        Protected Sub New(ByVal props As CallUpdateProperties)
            MyBase.New(props)
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            ' BuildUpdate ends with a comma that AddExtensionUpdated follows, and the FROM comes
            ' before the APPLY it feeds.
            ConfigureBuilder_BuildUpdate(sqlBuilder, SchAccount)
            ' A null organization field in the applied listing row marks the call 0 on the first
            ' pass.
            ConfigureBuilder_AddExtensionUpdated(sqlBuilder, SchAccount.FnOrganizationGUID(True))
            ConfigureBuilder_AddFromClause(sqlBuilder)
            ConfigureBuilder_AddApplyClause(sqlBuilder, SchAccount)
            ConfigureBuilder_AddWhereClause(sqlBuilder)
        End Sub

        Protected Overrides Sub ConfigureBuilder_CreateSelectFromAccount(ByVal sqlBuilder As ICommandBuilder)
            With sqlBuilder
                .AddSelectClause()
                ' TOP 1 keeps one listing row when several entries share the same number.
                .AddTopClause(1)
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
                ' Ties the subquery to the outer call row: listing number = call Extension.
                .AddCompareFieldExpression(SchAccount.FnNumber, "=", Sch.Fn(Schema.CallRecord.Fields.Extension))
            End With
        End Sub

        Protected ReadOnly Property SchAccount As IUpdateCalls
            Get
                ' CreateAccountSchema is called only once, on first access, and its result serves
                ' both passes.
                If (m_schAccount Is Nothing) Then m_schAccount = CreateAccountSchema()
                Return m_schAccount
            End Get
        End Property
        Private m_schAccount As IUpdateCalls

        ''' <summary>
        ''' Creates the account listing whose rows give each call its owner.
        ''' </summary>
        Protected MustOverride Function CreateAccountSchema() As IUpdateCalls
    End Class

    Friend Class UpdateCallsFromDirectoryLine
        Inherits BaseUpdateCallsFromDirectory

        Public Shared Sub DoUpdate(ByVal props As CallUpdateProperties)
            Using proc = New UpdateCallsFromDirectoryLine(props)
                ' Exceptions from either pass reach the caller. Using still disposes the command.
                proc.UpdateCalls()
                ' The second pass retries calls whose first-pass APPLY found no listing row, using
                ' CROSS APPLY so only calls that now match are changed.
                proc.IsForFailedCalls = True
                proc.UpdateCalls()
            End Using
        End Sub

        Private Sub New(ByVal props As CallUpdateProperties)
            MyBase.New(props)
        End Sub

        Protected Overrides Function CreateAccountSchema() As IUpdateCalls
            Return New CallRecordUpdateDirectoryLineListing()
        End Function

        Protected Overrides Function GetProcessName() As String
            Return "update calls for directory line"
        End Function
    End Class

End Namespace
