' Finds a building name from a billed-assignment GUID through the segment association instead of
' the circuit one. It joins the association, segment, assignment, cross connect and building.
' Constructors call InitCommand, ConfigureBuilder defines a query with a single GUID condition,
' and LoadBuildingName fills that parameter and runs it as a scalar. Unlike the circuit variant,
' there is no TOP or ORDER BY, so the query itself does not choose among several matching
' buildings.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Helpers.DAOCore.Building
    Friend Class LoadBuildingNameBySegmentBilledAssignmentGuid
        Inherits BaseCommand

#Region " Constructors "
        Public Sub New()
            MyBase.New()

            InitProperties()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)

            InitProperties()
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)

            InitProperties()
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)

            InitProperties()
        End Sub
#End Region

#Region " InitProp "
        Private Sub InitProperties()
            InitCommand()
        End Sub
#End Region

#Region " InitBuilder "
#Region "			Implementation Hook "
        ''' <summary>
        ''' The association's SegmentGUID is joined straight to Segment.GUID, so this chain skips
        ''' the circuit table entirely.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            Dim BSA As New BilledAssignmentSegmentAssoc
            Dim SGMT As New Segment
            Dim ASSGN As New Assignment
            Dim CRSS As New Schema.CrossConnect
            Dim BLDG As New Schema.Building

            Dim SelFields As New List(Of ISelectField)
            SelFields.Add(SelectField.CreateMatching(BLDG.Fn(Schema.Building.Fields.Building_Name)))
            ' The select keyword and field list are emitted in one call, with no TOP clause, so
            ' every matching row comes back to the scalar call.
            sqlBuilder.AddSelectClauseWithFieldList(SelFields)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddInnerJoin(BSA.TableName, BSA.Fn(BilledAssignmentSegmentAssoc.Fields.SegmentGUID), _
                                    SGMT.TableName, SGMT.Fn(Segment.Fields.GUID), True)
            sqlBuilder.AddInnerJoin(SGMT.TableName, SGMT.Fn(Segment.Fields.GUID), _
                                    ASSGN.TableName, ASSGN.Fn(Assignment.Fields.SegmentGUID), False)
            sqlBuilder.AddInnerJoin(ASSGN.TableName, ASSGN.Fn(Assignment.Fields.GUID), _
                                    CRSS.TableName, CRSS.Fn(Schema.CrossConnect.Fields.AssignmentGUID), False)
            sqlBuilder.AddInnerJoin(CRSS.TableName, CRSS.Fn(Schema.CrossConnect.Fields.BuildingGUID), _
                                    BLDG.TableName, BLDG.Fn(Schema.Building.Fields.GUID), False)
            sqlBuilder.AddWhereClause()
            ' This is the sole parameter, at position 0, and LoadBuildingName overwrites it on
            ' each call. All joins are inner, so an association missing any link in the chain
            ' produces no row.
            sqlBuilder.AddSQLExpression(BSA.Fn(BilledAssignmentSegmentAssoc.Fields.BilledAssignmentGUID, True), "=", Guid.Empty, DbType.Guid)
        End Sub
#End Region
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Returns the building name of the 'A Side' building.
        ''' </summary>
        Public Function LoadBuildingName(ByVal billedAssnGuid As Guid) As String
            ' This reuses the command prepared at construction; only the parameter value changes
            ' between calls.
            m_dbCommand.Parameters(0).Value = billedAssnGuid

            Dim obj As Object = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)

            ' The conversion of a null or missing scalar is left to ObjectToString rather than a
            ' direct cast.
            Return Unique.Utilities.StringManip.ObjectToString(obj)
        End Function

#End Region


    End Class
End Namespace
