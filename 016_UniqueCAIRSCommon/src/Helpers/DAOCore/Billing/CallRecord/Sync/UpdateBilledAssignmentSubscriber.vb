' Fills in SubscriberGUID on billed assignment account rows that have none. The value is copied
' from SetMain records linked to the same billed assignment through BilledAssignmentSetMainAssoc.
' The abstract base writes the outer statement: UPDATE table SET SubscriberGUID =
' alias.SubscriberGUID FROM table CROSS APPLY (subquery) AS alias WHERE SubscriberGUID IS NULL. It
' leaves the subquery, the alias and the source column to a subclass.
' UpdateBilledAssignmentSubscriber is the entry point: DoUpdate builds the command, runs it once
' inside a connection manager that opens a transaction, then disposes it.
Namespace Helpers.DAOCore.Billing.CallRecord.Sync

Partial Friend MustInherit Class UpdateBilledAssignmentAccountsBase
    Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseSchemaCommand(Of Schema.BilledAssignmentAccounts)


    ''' <summary>
    ''' Properties is assigned before InitCommand, so it is already set whenever InitCommand runs.
    ''' </summary>
    Protected Sub New(props As CallUpdateProperties)
        Me.Properties = props

        MyBase.InitCommand()
    End Sub

    Protected Property Properties As CallUpdateProperties
        Get
            Return m_props
        End Get
        Set(ByVal Value As CallUpdateProperties)
            m_props = Value
        End Set
    End Property

    Private m_props As CallUpdateProperties

    ''' <summary>
    ''' Names the process in the progress messages.
    ''' </summary>
    Protected MustOverride Function GetProcessName() As String

    ''' <summary>
    ''' Writes the subquery that ConfigureBuilder_AddApplyClause wraps in the CROSS APPLY.
    ''' </summary>
    Protected MustOverride Sub ConfigureBuilder_CreateSelectForCrossApply(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)

    ''' <summary>
    ''' The subquery selects SubscriberGUID from this schema, and FnSubscriberGUID must name the
    ''' same column so the SET clause reads what the subquery returns.
    ''' </summary>
    Protected MustOverride ReadOnly Property SchemaSetMain As Schema.SetMain

    ''' <summary>
    ''' Alias given to the CROSS APPLY subquery.
    ''' </summary>
    Protected MustOverride ReadOnly Property CrossApplyTableName As String

    ''' <summary>
    ''' With True the column must carry the CrossApplyTableName prefix, because the SET clause takes
    ''' its value from the applied subquery.
    ''' </summary>
    Protected MustOverride ReadOnly Property FnSubscriberGUID(ByVal IncludeCrossApplyTableName As Boolean) As String

    ''' <summary>
    ''' Executes the command built at construction and adds the rows changed to the progress count.
    ''' When every account already has a subscriber, that count is zero.
    ''' </summary>
    Public Sub UpdateBilledAssignment()
        Properties.UpdateProgressMessage("Running process, " & Me.GetProcessName & " for Billed Assignments")

        Dim affectedRows As Integer
        Using cnnMngr As Unique.CoreBase.Root.DAOCore.IConnectionManager = DAOManager.CreateConnectionManager(Unique.CoreBase.Root.DAOCore.ConnectionInitializationBehavior.InitConnectionAndTransaction)
            cnnMngr.LinkToCommand(Me.m_dbCommand)

            affectedRows = Me.DAOManager.ExecutionManager.ExecuteNonQuery(Me.m_dbCommand)

            Me.Properties.IncProgress(affectedRows)
        End Using
    End Sub

#Region "Basic select SQL structure"

    ''' <summary>
    ''' Emits UPDATE table SET table.SubscriberGUID = alias.SubscriberGUID. The right side is valid
    ''' only once the CROSS APPLY that defines the alias is in the same statement.
    ''' </summary>
    Protected Sub ConfigureBuilder_BuildUpdate(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddUpdateClause()
        sqlBuilder.AddRawSQLText(Me.Sch.TableName)

        sqlBuilder.AddSetClause()
        sqlBuilder.AddCompareFieldExpression(Me.Sch.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGUID, True), "=", Me.FnSubscriberGUID(True))
    End Sub

    ''' <summary>
    ''' UPDATE ... FROM names the target table again so the CROSS APPLY can correlate with each of
    ''' its rows.
    ''' </summary>
    Protected Sub ConfigureBuilder_AddFromClause(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddFromClause()
        sqlBuilder.AddRawSQLText(Me.Sch.TableName)
    End Sub

    ''' <summary>
    ''' CROSS APPLY drops outer rows for which the subquery returns nothing. Accounts with no linked
    ''' SetMain carrying a subscriber are therefore left unchanged.
    ''' </summary>
    Protected Sub ConfigureBuilder_AddApplyClause(
            ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder
        )

        sqlBuilder.AddCrossApplyClause()
        sqlBuilder.AddRawSQLText("(")

        Me.ConfigureBuilder_CreateSelectForCrossApply(sqlBuilder)

        sqlBuilder.AddRawSQLText(") AS ")
        sqlBuilder.AddRawSQLText(Me.CrossApplyTableName)
    End Sub

    Protected Sub ConfigureBuilder_AddWhereClause(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        sqlBuilder.AddWhereClause()
        ' Only accounts without a subscriber are updated, so existing values are never overwritten
        ' and a repeat run skips rows it already filled.
        sqlBuilder.AddSQLNullExpression(Me.Sch.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGUID, True), "IS")
    End Sub

#End Region

End Class


Partial Friend MustInherit Class UpdateBilledAssignmentSubscriberBase
    Inherits UpdateBilledAssignmentAccountsBase

    Protected Sub New(ByVal props As CallUpdateProperties)
        MyBase.New(props)
    End Sub

    Private m_setMain As Schema.SetMain

    ''' <summary>
    ''' The clauses follow the order T-SQL requires for UPDATE ... FROM: UPDATE and SET, then FROM,
    ''' CROSS APPLY, and the outer WHERE last.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        Me.ConfigureBuilder_BuildUpdate(sqlBuilder)
        Me.ConfigureBuilder_AddFromClause(sqlBuilder)

        Me.ConfigureBuilder_AddApplyClause(sqlBuilder)

        Me.ConfigureBuilder_AddWhereClause(sqlBuilder)
    End Sub

    Protected Overrides Function GetProcessName() As String
        Return "Update Billed Assignment SubscriberGUID field."
    End Function

    ''' <summary>
    ''' Correlated subquery that joins SetMain to BilledAssignmentSetMainAssoc on the SetMain GUID.
    ''' Example: an account of billed assignment A receives the non-null SubscriberGUID of a SetMain
    ''' linked to A.
    ''' </summary>
    Protected Overrides Sub ConfigureBuilder_CreateSelectForCrossApply(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
        Dim joinSchema As New Schema.BilledAssignmentSetMainAssoc
        ' get the shared set data
        sqlBuilder.AddSelectClause()
        sqlBuilder.AddRawSQLText(Me.SchemaSetMain.Fn(Schema.SetMain.Fields.SubscriberGUID, True))

        sqlBuilder.AddFromClause()
        ' join the set main records to the BilledAssignmentSetMainAssoc table
        ' get only the assignments that have been assigned to the same subscriber in the process
        ' of creating a billed assignment
        sqlBuilder.AddRawSQLText(Unique.Utilities.ADOMod.SQLInnerJoin(
            Me.SchemaSetMain.TableName, Me.SchemaSetMain.Fn(Schema.SetMain.Fields.GUID, False),
            joinSchema.TableName, joinSchema.Fn(Schema.BilledAssignmentSetMainAssoc.Fields.SetMainGUID, False),
            True
        ))

        sqlBuilder.AddWhereClause()
        ' Me.Sch is the outer BilledAssignmentAccounts table, so this comparison ties each run of
        ' the subquery to the account row being updated.
        sqlBuilder.AddCompareFieldExpression(Me.Sch.Fn(Schema.BilledAssignmentAccounts.Fields.BilledAssignmentGUID, True), "=", joinSchema.Fn(Schema.BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, True))

        sqlBuilder.AddAndClause()
        ' ensure the field is not null
        sqlBuilder.AddSQLNullExpression(Me.SchemaSetMain.Fn(Schema.SetMain.Fields.SubscriberGUID, True), "IS NOT")
    End Sub

    Protected Overrides ReadOnly Property SchemaSetMain As Schema.SetMain
        Get
            ' Created on first use and cached, so the subquery and FnSubscriberGUID use one schema
            ' instance.
            If m_setMain Is Nothing Then
                m_setMain = New Schema.SetMain
            End If
            Return m_setMain
        End Get
    End Property

    ''' <summary>
    ''' Used both after AS and as the prefix in FnSubscriberGUID, which keeps the two in step.
    ''' </summary>
    Protected Overrides ReadOnly Property CrossApplyTableName As String
        Get
            Return "SetManagement"
        End Get
    End Property

    ''' <summary>
    ''' Example: with True, the bare column name from Fn(..., False) becomes
    ''' SetManagement.&lt;name&gt;; with False, the bare name is returned.
    ''' </summary>
    Protected Overrides ReadOnly Property FnSubscriberGUID(ByVal IncludeCrossApplyTableName As Boolean) As String
        Get
            Dim stringToReturn As String
            stringToReturn = Me.SchemaSetMain.Fn(Schema.SetMain.Fields.SubscriberGUID, False)
            If IncludeCrossApplyTableName Then
                stringToReturn = Me.CrossApplyTableName & "." & stringToReturn
            End If
            Return stringToReturn
        End Get
    End Property

End Class

Friend Class UpdateBilledAssignmentSubscriber
    Inherits UpdateBilledAssignmentSubscriberBase

    Private Sub New(props As CallUpdateProperties)
        MyBase.New(props)
    End Sub

    ''' <summary>
    ''' The constructor is private, so this is the only entry point. Using disposes the command even
    ''' if the update throws.
    ''' </summary>
    Public Shared Sub DoUpdate(props As CallUpdateProperties)
        Using calls As New UpdateBilledAssignmentSubscriber(props)
            calls.UpdateBilledAssignment()
        End Using
    End Sub
End Class
End Namespace
