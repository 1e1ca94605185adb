' Looks up a building name from a billed-assignment GUID by joining the circuit association to
' circuit, segment, assignment, cross connect and building. Each constructor calls InitCommand to
' prepare the command. ConfigureBuilder defines its SQL with one parameterized condition, and
' LoadBuildingName fills that parameter and runs the command as a scalar query. The query keeps
' one row after ordering by segment number, so a circuit with several segments still yields a
' single name.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Helpers.DAOCore.Building
    Friend Class LoadBuildingNameByCircuitBilledAssignmentGuid
        Inherits BaseCommand

#Region " Constructors "
        Public Sub New()
            MyBase.New()

            ' Every constructor overload ends with this call, so the command is prepared the same
            ' way whichever base setup was used, before LoadBuildingName reads
            ' m_dbCommand.Parameters.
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
        ''' Every join is an inner join. A billed assignment whose circuit lacks a segment,
        ''' assignment, cross connect or building row therefore yields no row at all, rather than a
        ''' partial one.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As ICommandBuilder)
            Dim BSA As New BilledAssignmentCircuitAssoc
            Dim CRCT As New Circuit
            Dim SGMT As New Segment
            Dim ASSGN As New Assignment
            Dim CRSS As New Schema.CrossConnect
            Dim BLDG As New Schema.Building

            Dim SelFields As New List(Of ISelectField)
            SelFields.Add(SelectField.CreateMatching(BLDG.Fn(Schema.Building.Fields.Building_Name)))
            sqlBuilder.AddSelectClause()
            ' TOP 1 together with the ORDER BY below keeps the row with the lowest Segment_Number.
            ' For example, segments numbered 3, 1 and 2 give the building reached through segment
            ' 1.
            sqlBuilder.AddTopClause(1)
            sqlBuilder.AddFieldsForSelectClause(SelFields)
            sqlBuilder.AddFromClause()
            sqlBuilder.AddInnerJoin(BSA.TableName, BSA.Fn(BilledAssignmentCircuitAssoc.Fields.CircuitGUID), _
                                    CRCT.TableName, CRCT.Fn(Circuit.Fields.GUID), True)
            sqlBuilder.AddInnerJoin(CRCT.TableName, CRCT.Fn(Circuit.Fields.GUID), _
                                    SGMT.TableName, SGMT.Fn(Segment.Fields.CircuitGUID), False)
            sqlBuilder.AddInnerJoin(SGMT.TableName, SGMT.Fn(Segment.Fields.GUID), _
                                    ASSGN.TableName, ASSGN.Fn(Assignment.Fields.SegmentGUID), False)
            sqlBuilder.AddInnerJoin(ASSGN.TableName, ASSGN.Fn(Assignment.Fields.GUID), _
                                    CRSS.TableName, CRSS.Fn(Schema.CrossConnect.Fields.AssignmentGUID), False)
            sqlBuilder.AddInnerJoin(CRSS.TableName, CRSS.Fn(Schema.CrossConnect.Fields.BuildingGUID), _
                                    BLDG.TableName, BLDG.Fn(Schema.Building.Fields.GUID), False)
            sqlBuilder.AddWhereClause()
            ' This is the only parameter added, which is why LoadBuildingName can address it as
            ' Parameters(0). Its value is overwritten on each call.
            sqlBuilder.AddSQLExpression(BSA.Fn(BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID, True), "=", Guid.Empty, DbType.Guid)
            sqlBuilder.AddOrderByClause()
            ' The segment number column is written as raw text with no direction, so SQL's default
            ' ascending order applies.
            sqlBuilder.AddRawSQLText(SGMT.Fn(Segment.Fields.Segment_Number))
        End Sub
#End Region
#End Region

#Region "Public Method"
        ''' <summary>
        ''' Returns the building name of the 'A Side' building.
        ''' </summary>
        Public Function LoadBuildingName(ByVal billedAssnGuid As Guid) As String
            ' The same command object is reused, so each call replaces the GUID left by the
            ' previous call.
            m_dbCommand.Parameters(0).Value = billedAssnGuid

            Dim obj As Object = DAOManager.ExecutionManager.ExecuteScalar(m_dbCommand)

            ' The object from ExecuteScalar is handed to ObjectToString instead of being cast, so
            ' the helper decides how a missing or null result turns into a string.
            Return Unique.Utilities.StringManip.ObjectToString(obj)
        End Function

#End Region


    End Class
End Namespace
