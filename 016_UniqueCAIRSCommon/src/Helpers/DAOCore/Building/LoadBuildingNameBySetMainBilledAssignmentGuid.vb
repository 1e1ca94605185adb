' Looks up the building name for a billed assignment. It follows the joins
' BilledAssignmentSetMainAssoc to SetMain to Assignment to CrossConnect to Building and filters on
' BilledAssignmentGUID. Every constructor passes its argument to the base command and then calls
' InitCommand, so the command is built at construction. LoadBuildingName then only binds the Guid
' and runs the command as a scalar query.
Imports System

Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Helpers.DAOCore.Building
    Friend Class LoadBuildingNameBySetMainBilledAssignmentGuid
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.BaseCommand

        Public Sub New()
            InitProperties()
        End Sub

        Public Sub New(ByVal e As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub

        Public Sub New(ByVal cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(cnx)
            InitProperties()
        End Sub

        Public Sub New(ByVal manager As Unique.CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(manager)
            InitProperties()
        End Sub

        Private Sub InitProperties()
            InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
            Dim billedAssocJoin As New CAIRS.Common.Schema.BilledAssignmentSetMainAssoc
            Dim setMainJoin As New CAIRS.Common.Schema.SetMain
            Dim asnJoin As New CAIRS.Common.Schema.Assignment
            Dim xcJoin As New CAIRS.Common.Schema.CrossConnect
            Dim resv As New CAIRS.Common.Schema.Building
            Dim fields As New List(Of ISelectField)
            ' The select list holds a single field, so a scalar execution returns exactly the
            ' building name.
            fields.Add(SelectField.CreateMatching(resv.Fn(CAIRS.Common.Schema.Building.Fields.Building_Name, True), SQLAggregateFunction.None))
            sqlBuilder.AddSelectClauseWithFieldList(fields, False)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddInnerJoin(billedAssocJoin.TableName, billedAssocJoin.Fn(CAIRS.Common.Schema.BilledAssignmentSetMainAssoc.Fields.SetMainGUID, False), setMainJoin.TableName, setMainJoin.Fn(CAIRS.Common.Schema.SetMain.Fields.GUID, False), True, Nothing, False)
            sqlBuilder.AddInnerJoin(setMainJoin.TableName, setMainJoin.Fn(CAIRS.Common.Schema.SetMain.Fields.GUID, False), asnJoin.TableName, asnJoin.Fn(CAIRS.Common.Schema.Assignment.Fields.SetGUID, False), False, Nothing, False)
            sqlBuilder.AddInnerJoin(asnJoin.TableName, asnJoin.Fn(CAIRS.Common.Schema.Assignment.Fields.GUID, False), xcJoin.TableName, xcJoin.Fn(CAIRS.Common.Schema.CrossConnect.Fields.AssignmentGUID, False), False, Nothing, False)
            sqlBuilder.AddInnerJoin(xcJoin.TableName, xcJoin.Fn(CAIRS.Common.Schema.CrossConnect.Fields.BuildingGUID, False), resv.TableName, resv.Fn(CAIRS.Common.Schema.Building.Fields.GUID, False), False, Nothing, False)
            sqlBuilder.AddWhereClause()
            ' Guid.Empty is only the initial parameter value. This is the only parameter the
            ' builder adds, which is why LoadBuildingName sets it at index 0.
            sqlBuilder.AddSQLExpression(billedAssocJoin.Fn(CAIRS.Common.Schema.BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, True), "=", Guid.Empty, DbType.Guid)
        End Sub

        ''' <summary>
        ''' ExecuteScalar returns the first column of the first row. If the assignment reaches
        ''' several cross connects, the name of whichever row comes first is returned, because the
        ''' query has no ordering. The raw result, which may be null or DBNull, is passed to
        ''' StringManip.ObjectToString.
        ''' </summary>
        Public Function LoadBuildingName(ByVal billedAssnGuid As Guid) As String
            m_dbCommand.Parameters(0).Value = billedAssnGuid
            Dim result As Object = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)
            Return StringManip.ObjectToString(result)
        End Function

    End Class

End Namespace
