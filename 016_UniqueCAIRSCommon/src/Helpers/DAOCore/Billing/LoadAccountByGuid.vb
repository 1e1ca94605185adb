' Resolves the billing account that a billed assignment is directly tied to, then loads that
' account. The manager class holds one GUID lookup command per supported assignment item type plus
' an account loader. Each constructor creates them, AfterConnectionSet hands each one the
' manager's connection, and DoDispose releases them. LoadAccountByBilledAssignmentGuid picks the
' lookup by item type, runs its scalar query for the account GUID, and passes that GUID to the
' loader. Each lookup class builds its SELECT in ConfigureBuilder around a single GUID condition,
' and its LoadAccountGuid fills that parameter before every run.
Option Strict On
Option Explicit On
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Billing


    ''' <summary>
    ''' This command class will load the account for a specific billed
    ''' assignment.  This command will test to see if the account was loaded
    ''' directly from the billed assignment.  If so, that account will be returned.
    ''' If not, then the returned value will be nothing. If the account is
    ''' loaded indirectly, then the account management data must be used.  This is
    ''' what is done by the main billing process.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class LoadAccountByGuidOrBilledAssignmentGuid
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommandManager

        ''' <summary>
        ''' One lookup per supported item type. All four commands are built together in
        ''' InitProperties_InitCommands and receive the same connection once AfterConnectionSet has
        ''' run.
        ''' </summary>
        Private m_cmdForAccount As GetDirectAccountGuidByBilledAssignmentForBillingAccount
        Private m_cmdForSubscriber As GetDirectAccountGuidByBilledAssignmentForSubscriber
        Private m_cmdForOrder As GetDirectAccountGuidByBilledAssignmentForOrder
        Private m_cmdLoadAccount As LoadBillingAccountByGuid

        ''' <summary>
        ''' Every constructor ends in InitProperties after the base constructor has run, so the
        ''' sub-commands exist whichever overload is used.
        ''' </summary>
        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As Unique.CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Private Sub InitProperties()
            Me.InitProperties_InitCommands()
        End Sub

        Private Sub InitProperties_InitCommands()
            ' Each sub-command receives the same BaseDataCommandArgs object as this manager.
            Me.m_cmdForAccount = New GetDirectAccountGuidByBilledAssignmentForBillingAccount(Me.BaseDataCommandArgs)
            Me.m_cmdForSubscriber = New GetDirectAccountGuidByBilledAssignmentForSubscriber(Me.BaseDataCommandArgs)
            Me.m_cmdForOrder = New GetDirectAccountGuidByBilledAssignmentForOrder(Me.BaseDataCommandArgs)
            Me.m_cmdLoadAccount = New LoadBillingAccountByGuid(Me.BaseDataCommandArgs)
        End Sub

        ''' <summary>
        ''' Runs when the manager is given a connection, and passes that same connection manager to
        ''' every sub-command, so the GUID lookup and the account load run on one connection. Any
        ''' sub-command added to this class must also be added here, or it will not receive the
        ''' manager's connection.
        ''' </summary>
        Protected Overrides Sub AfterConnectionSet()
            Me.m_cmdForAccount.ConnectionManager = Me.ConnectionManager
            Me.m_cmdForSubscriber.ConnectionManager = Me.ConnectionManager
            Me.m_cmdForOrder.ConnectionManager = Me.ConnectionManager
            Me.m_cmdLoadAccount.ConnectionManager = Me.ConnectionManager
        End Sub

        ''' <summary>
        ''' Disposes each sub-command and clears its field. The four pairs mirror the four commands
        ''' created in InitProperties_InitCommands.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.m_cmdForAccount)
            m_cmdForAccount = Nothing
            Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.m_cmdForSubscriber)
            m_cmdForSubscriber = Nothing
            Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.m_cmdForOrder)
            m_cmdForOrder = Nothing

            Unique.Utilities.ObjectHelper.DisposeExistingObject(Me.m_cmdLoadAccount)
            m_cmdLoadAccount = Nothing
        End Sub

        ''' <summary>
        ''' Convenience overload that takes the item type and key straight from a billed assignment
        ''' row.
        ''' </summary>
        Public Function LoadAccountByBilledAssignmentGuid(ByVal billedAssn As Helpers.Table.BilledAssignment.Main.FieldValueClass) As Helpers.Table.Billing.Account.FieldValueClass
            Return Me.LoadAccountByBilledAssignmentGuid(billedAssn.AssignmentType, billedAssn.GUID)
        End Function
        ''' <summary>
        ''' Resolution takes two queries: the type-specific lookup returns only the account GUID,
        ''' then LoadBillingAccount reads the account itself. For example, a Subscriber assignment
        ''' goes through the subscriber-to-account association, while an Order_or_Trouble assignment
        ''' reads the account column of its work order.
        ''' </summary>
        Public Function LoadAccountByBilledAssignmentGuid(ByVal itemType As DTO.Table.BilledAssignment.ItemType, ByVal billedAssnGuid As Guid) As Helpers.Table.Billing.Account.FieldValueClass
            Dim acctGuid As Guid

            ' Only these three item types have a direct account link. Any other type raises at
            ' once, before any query runs.
            Select Case itemType

                Case DTO.Table.BilledAssignment.ItemType.Billing_Account
                    acctGuid = Me.m_cmdForAccount.LoadAccountGuid(billedAssnGuid)
                Case DTO.Table.BilledAssignment.ItemType.Subscriber
                    acctGuid = Me.m_cmdForSubscriber.LoadAccountGuid(billedAssnGuid)
                Case DTO.Table.BilledAssignment.ItemType.Order_or_Trouble
                    acctGuid = Me.m_cmdForOrder.LoadAccountGuid(billedAssnGuid)
                Case Else
                    Throw New ApplicationException(itemType.ToString & " is not a type that supports direct account association.")
            End Select

            ' A lookup that yields the empty Guid is treated as a missing association and raises,
            ' so the loader is never called with it.
            If acctGuid = Guid.Empty Then
                Throw New ApplicationException("The reference to the account was not found for the direct account association.  Failed to load account.")
            End If

            Return Me.m_cmdLoadAccount.LoadBillingAccount(acctGuid)
        End Function

        ''' <summary>
        ''' Loads by account GUID alone and skips the assignment lookup, for callers that already
        ''' know the account.
        ''' </summary>
        Public Function LoadAccount(ByVal accountGuid As Guid) As Helpers.Table.Billing.Account.FieldValueClass
            Return Me.m_cmdLoadAccount.LoadBillingAccount(accountGuid)
        End Function
    End Class

    ''' <summary>
    ''' For Billing_Account assignments, the association record's own key is the account GUID, so
    ''' the query reads one table and needs no join.
    ''' </summary>
    Public Class GetDirectAccountGuidByBilledAssignmentForBillingAccount
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommand

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As Unique.CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub


        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
            Dim schAssnAssoc As IClsBilledAssignmentAssociationSchema = New BilledAssignmentBACAssoc()

            ' Select *************************************
            sqlBuilder.AddSelectClause()
            ' Selects the association's record GUID column. For this item type, that value is
            ' returned as the account GUID.
            sqlBuilder.AddRawSQLText(schAssnAssoc.RecordGuidFieldName)

            ' From ************************************
            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(schAssnAssoc.TableName)

            ' Where **************************************
            sqlBuilder.AddWhereClause()
            ' The value given here is replaced on every call, because LoadAccountGuid writes
            ' Parameters(0). This condition must stay the first parameter the builder adds.
            sqlBuilder.AddSQLExpression(schAssnAssoc.BilledAssignmentGUIDFieldName, "=", Guid.Empty, DbType.Guid)
        End Sub

        ''' <summary>
        ''' Puts the assignment GUID into the single parameter, runs the command as a scalar query
        ''' through the manager's execution provider, and converts the returned object with
        ''' GuidHelper.ObjectToGuid.
        ''' </summary>
        Public Function LoadAccountGuid(ByVal billedAssnGuid As Guid) As Guid
            MyBase.m_dbCommand.Parameters(0).Value = billedAssnGuid
            ' The DirectCast requires the DAOManager to implement IExecutionProvider. A manager
            ' that does not implement it raises InvalidCastException here.
            Return Unique.Utilities.GuidHelper.ObjectToGuid(DirectCast(Me.DAOManager, Unique.CoreBase.Root.DAOCore.IExecutionProvider).ExecutionManager.ExecuteScalar(MyBase.m_dbCommand))
        End Function
    End Class

    Public Class GetDirectAccountGuidByBilledAssignmentForSubscriber
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommand

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As Unique.CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub


        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
            ' Walks from the assignment association to the subscriber, then to the billing account
            ' subscriber association, and selects the account GUID found at the end.
            Dim schAssnAssoc As IClsBilledAssignmentAssociationSchema = New BilledAssignmentSubscriberAssoc()
            Dim schSub As New SubscriberMain
            Dim schAct As New BillingAccountSubscriberAssoc

            ' Select *************************************
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(schAct.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID, True))

            ' From ************************************
            sqlBuilder.AddFromClause()
            ' The first join links the association record to its subscriber row by subscriber
            ' GUID.
            sqlBuilder.AddInnerJoin(schAssnAssoc.TableName, schAssnAssoc.RecordGuidFieldName, schSub.TableName, schSub.Fn(SubscriberMain.Fields.GUID, False), True, Nothing, False)
            ' The second join finds the billing account association rows for that subscriber. If
            ' there are several, only one value comes back through LoadAccountGuid.
            sqlBuilder.AddInnerJoin(schSub.TableName, schSub.Fn(SubscriberMain.Fields.GUID, False), schAct.TableName, schAct.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID, False), False, Nothing, False)

            ' Where **************************************
            sqlBuilder.AddWhereClause()
            ' Uses the same single GUID condition as the other lookups. LoadAccountGuid fills it
            ' in.
            sqlBuilder.AddSQLExpression(schAssnAssoc.BilledAssignmentGUIDFieldName, "=", Guid.Empty, DbType.Guid)
        End Sub

        Public Function LoadAccountGuid(ByVal billedAssnGuid As Guid) As Guid
            MyBase.m_dbCommand.Parameters(0).Value = billedAssnGuid
            Return Unique.Utilities.GuidHelper.ObjectToGuid(DirectCast(Me.DAOManager, Unique.CoreBase.Root.DAOCore.IExecutionProvider).ExecutionManager.ExecuteScalar(MyBase.m_dbCommand))
        End Function
    End Class

    Public Class GetDirectAccountGuidByBilledAssignmentForOrder
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommand

        Public Sub New()
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal manager As Unique.CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            Me.InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub


        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
            ' For Order_or_Trouble assignments, the account comes from the work order's own
            ' AccountGUID column, which is reached through one join.
            Dim schAssnAssoc As IClsBilledAssignmentAssociationSchema = New BilledAssignmentOrderAssoc()
            Dim schSub As New WorkOrderMain

            ' Select *************************************
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddRawSQLText(schSub.Fn(WorkOrderMain.Fields.AccountGUID, True))

            ' From ************************************
            sqlBuilder.AddFromClause()
            ' Links the association record to the work order row by work order GUID.
            sqlBuilder.AddInnerJoin(schAssnAssoc.TableName, schAssnAssoc.RecordGuidFieldName, schSub.TableName, schSub.Fn(WorkOrderMain.Fields.GUID, False), True, Nothing, False)

            ' Where **************************************
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(schAssnAssoc.BilledAssignmentGUIDFieldName, "=", Guid.Empty, DbType.Guid)
        End Sub

        ''' <summary>
        ''' Identical to the other two lookups; the three classes differ only in the SQL built by
        ''' ConfigureBuilder.
        ''' </summary>
        Public Function LoadAccountGuid(ByVal billedAssnGuid As Guid) As Guid
            MyBase.m_dbCommand.Parameters(0).Value = billedAssnGuid
            Return Unique.Utilities.GuidHelper.ObjectToGuid(DirectCast(Me.DAOManager, Unique.CoreBase.Root.DAOCore.IExecutionProvider).ExecutionManager.ExecuteScalar(MyBase.m_dbCommand))
        End Function
    End Class

End Namespace
