' Four loaders each fetch the rows that belong to one billed assignment. Each is a
' DataLoaderByGUID whose command filters on BilledAssignmentGUID through a single parameter
' created with the placeholder Guid.Empty. Every constructor forwards to the base and calls
' InitProperties, which runs InitCommand. Account rows come back wrapped in AccountManagementData,
' and the two equipment-service loaders read a view rather than a table. Customer codes can take
' an extra search group and can be loaded for several assignments into one table.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Helpers.Table.BilledAssignment

Namespace Helpers.DAOCore.Billing
#Region "Account Management Loaders"
    Public Class LoadAccountManagementForAssignment
        Inherits DataLoaderByGUID(Of BilledAssignmentAccounts)

        Public Sub New()
            MyBase.New()
            InitProperties()
        End Sub

        Public Sub New(ByVal args As ArgsBaseDataCommand)
            MyBase.New(args)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub

        ''' <summary>
        ''' Loads the rows for one assignment with the inherited LoadTable, then wraps them in an
        ''' Account built over this schema and in AccountManagementData.
        ''' </summary>
        Public Function LoadAccounts(ByVal billedAssnGuid As Guid) As AccountManagementData
            Dim dt As DataTable = LoadTable(billedAssnGuid)
            Dim acct As Helpers.Table.BilledAssignment.Account = New Helpers.Table.BilledAssignment.Account(Sch, dt)
            Dim result As AccountManagementData = New AccountManagementData(acct)
            Return result
        End Function
        Protected Overloads Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectAllFromTable(Sch.TableName)
            sqlBuilder.AddWhereClause()
            ' Guid.Empty is only the placeholder value for the assignment parameter. Rows are
            ' ordered by Billing_Start_Date in SortItem's default direction.
            sqlBuilder.AddSQLExpression(Sch.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID), "=", Guid.Empty, DbType.Guid)

            Dim sortItemList As List(Of SortItem) = New List(Of SortItem)
            sortItemList.Add(New SortItem(Sch.Fn(BilledAssignmentAccounts.Fields.Billing_Start_Date)))
            sqlBuilder.AddOrderByFromSortList(sortItemList)

        End Sub

    End Class


    ''' <summary>
    ''' Reads the assignment's equipment and service items from the schema's view, newest
    ''' Install_Date first.
    ''' </summary>
    Public Class LoadEquipmentServicesForAssignment
        Inherits DataLoaderByGUID(Of EquipmentServiceItemAssignedList)

        Public Sub New()
            MyBase.New()
            InitProperties()
        End Sub

        Public Sub New(ByVal args As ArgsBaseDataCommand)
            MyBase.New(args)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub

        Protected Overloads Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectAllFromTable(Sch.ViewName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), "=", Guid.Empty, DbType.Guid)

            Dim sortItemList As List(Of SortItem) = New List(Of SortItem)
            sortItemList.Add(New SortItem(Sch.Fn(EquipmentServiceAssignedItem.Fields.Install_Date), SortItem.SortDirection.Descending))
            sqlBuilder.AddOrderByFromSortList(sortItemList)

        End Sub

    End Class

    ''' <summary>
    ''' Same query as LoadEquipmentServicesForAssignment, run against the view of the
    ''' EquipmentServiceItemAssignedListDynamic schema.
    ''' </summary>
    Public Class LoadEquipmentServicesForAssignmentDynamic
        Inherits DataLoaderByGUID(Of EquipmentServiceItemAssignedListDynamic)

        Public Sub New()
            MyBase.New()
            InitProperties()
        End Sub

        Public Sub New(ByVal args As ArgsBaseDataCommand)
            MyBase.New(args)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub

        Protected Overloads Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectAllFromTable(Sch.ViewName)
            sqlBuilder.AddWhereClause()
            sqlBuilder.AddSQLExpression(Sch.Fn(EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID), "=", Guid.Empty, DbType.Guid)

            Dim sortItemList As List(Of SortItem) = New List(Of SortItem)
            sortItemList.Add(New SortItem(Sch.Fn(EquipmentServiceAssignedItem.Fields.Install_Date), SortItem.SortDirection.Descending))
            sqlBuilder.AddOrderByFromSortList(sortItemList)

        End Sub

    End Class

    ''' <summary>
    ''' Loads the customer-code associations of an assignment, newest Billing_Start_Date first,
    ''' optionally narrowed by a search group.
    ''' </summary>
    Public Class LoadCustomerCodesForAssignment
        Inherits DataLoaderByGUID(Of CustomerCodeBilledAssignmentAssoc)
        ''' <summary>
        ''' Set only by the constructor that takes a search group; the other constructors leave it
        ''' Nothing, which adds no extra filter.
        ''' </summary>
        Private ReadOnly m_searchGroup As Utilities.Search.Group
        Public Sub New(ByVal searchGroup As Utilities.Search.Group)
            MyBase.New()
            ' Assigned before InitProperties, so it is already available when the command is
            ' initialized.
            Me.m_searchGroup = searchGroup
            InitProperties()
        End Sub

        Public Sub New(ByVal args As ArgsBaseDataCommand)
            MyBase.New(args)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_daoHelper As IDAOManager)
            MyBase.New(p_daoHelper)
            InitProperties()
        End Sub

        Public Sub New(ByVal p_cnx As IConnectionManager)
            MyBase.New(p_cnx)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            MyBase.InitCommand()
        End Sub
        Protected Overloads Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectAllFromTable(Sch.TableName)
            sqlBuilder.AddWhereClause()
            ' Added before the search group, so the assignment key stays at parameter index 0, the
            ' index LoadTableMultipleValues writes.
            sqlBuilder.AddSQLExpression(Sch.Fn(CustomerCodeBilledAssignmentAssoc.Fields.BilledAssignmentGUID), "=", Guid.Empty, DbType.Guid)
            ' A Nothing group skips both the AND and the group, leaving only the assignment
            ' filter.
            If (Not m_searchGroup Is Nothing) Then
                sqlBuilder.AddAndClause()
                sqlBuilder.AddSearchGroup(m_searchGroup)
            End If

            Dim sortItemList As List(Of SortItem) = New List(Of SortItem)
            sortItemList.Add(New SortItem(Sch.Fn(CustomerCodeBilledAssignmentAssoc.Fields.Billing_Start_Date), SortItem.SortDirection.Descending))
            sqlBuilder.AddOrderByFromSortList(sortItemList)

        End Sub

        ''' <summary>
        ''' Runs the same command once per key and fills every result into the one DataTable passed
        ''' in. Guid.Empty keys are skipped, so a list holding only empty keys leaves the table as
        ''' it was. The sort applies within each key's query, not across the combined rows.
        ''' </summary>
        Public Overrides Sub LoadTableMultipleValues(ByVal lstGuid As List(Of Guid), ByVal dt As DataTable)
            For Each key As Guid In lstGuid
                If key = Guid.Empty Then
                    Continue For
                End If
                m_dbCommand.Parameters(0).Value = key
                'Load the data in the table
                Me.DAOManager.FillManager.FillDataTable(dt, m_dbCommand, False, False)
            Next
        End Sub

    End Class

#End Region


End Namespace
