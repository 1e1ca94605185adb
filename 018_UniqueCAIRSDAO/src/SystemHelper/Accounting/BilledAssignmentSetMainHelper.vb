' Six small disposable helpers each build one parameterised DbCommand in their constructor and
' reuse it on every call. Three look up a single GUID linked to a billed assignment (its set,
' circuit or segment), and three write an organisation GUID onto a SetMain, Circuit or Segment
' row. Each public method only overwrites the command's parameter values by position and then
' executes it, so the order in which parameters were added while building the command decides
' which index each method must write.
Imports System.Data.Common

Namespace SystemHelper.Accounting
    Public Class BilledAssignmentSetMainHelper
        Inherits Unique.Utilities.BaseClass.DisposableBase

        ''' <summary>
        ''' Holds one schema-name object per table in the join, so the query text can ask each for
        ''' its table name and column names.
        ''' </summary>
        Private Class QuerySchema
            Public setMain As New Unique.DTO.Table.SetMain.SchemaName
            Public numberPlanListing As New Unique.DTO.Table.NumberPlanListing.SchemaName
            Public directoryLine As New Unique.DTO.Table.DirectoryLine.SchemaName
            Public setButton As New Unique.DTO.Table.SetButton.SchemaName
            Public billedAssignment As New Unique.DTO.Table.BilledAssignment.SchemaName
        End Class

        Private m_base As DAOBase
        Private m_dbCmdSelect As DbCommand

        Private m_daoHelper As DAOHelper

        Public Sub New(p_base As DAOBase)
            m_base = p_base
            m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
            ' The command must be built after m_daoHelper is assigned, because the command builder
            ' is created from that helper.
            m_dbCmdSelect = CreateCommandSelect()
        End Sub


        Private Function CreateCommandSelect() As DbCommand
            Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)
            Dim sch As New QuerySchema

            ' The placeholders join NumberPlanListing to DirectoryLine on the listing GUID. Inside
            ' a nested join, SetButton is first joined to SetMain on SetButton.SetGUID =
            ' SetMain.GUID, and that pair is then joined to DirectoryLine on
            ' DirectoryLine.SetButtonGUID = SetButton.GUID. BilledAssignment is joined last, where
            ' the listing's directory number equals the assignment's ItemNumberorName. TOP (1)
            ' keeps one SetMain GUID, and with no ORDER BY the database picks which one when
            ' several directory lines match.
            cmd.AddRawSQLText(String.Format("SELECT TOP (1) {0} " & vbCrLf &
                    "                    FROM {1} INNER JOIN" & vbCrLf &
                    "                         {2} ON {3} = {4} INNER JOIN" & vbCrLf &
                    "                         {5} INNER JOIN" & vbCrLf &
                    "                         {6} ON {7} = {8} ON {9} = {10} INNER JOIN" & vbCrLf &
                    "                         {11} ON {12} = {13}" & vbCrLf &
                    "                    WHERE (",
                            sch.setMain.FnGUID(True),
                            sch.numberPlanListing.TableOrViewName(),
                            sch.directoryLine.TableOrViewName(),
                            sch.numberPlanListing.FnGUID(True),
                            sch.directoryLine.FnNumberPlanListingGUID(True),
                            sch.setButton.TableOrViewName(),
                            sch.setMain.TableOrViewName(),
                            sch.setButton.FnSetGUID(True),
                            sch.setMain.FnGUID(True),
                            sch.directoryLine.FnSetButtonGUID(True),
                            sch.setButton.FnGUID(True),
                            sch.billedAssignment.TableOrViewName(),
                            sch.numberPlanListing.FnDirectoryNumber(True),
                            sch.billedAssignment.FnItemNumberorName(True)))
            ' Adds the GUID comparison inside the parenthesis left open by "WHERE (" and creates
            ' parameter index 0, which SelectSetMainGUID overwrites before each run.
            cmd.AddSQLExpression(sch.billedAssignment.FnGUID(True), "=", Guid.Empty, DbType.Guid)
            ' Closes that parenthesis and keeps only directory lines with no
            ' PrimaryDirectoryLineListingGUID; these three calls must stay in this order for the
            ' WHERE clause to balance.
            cmd.AddRawSQLText(String.Format(") AND ({0} IS NULL)", sch.directoryLine.FnPrimaryDirectoryLineListingGUID(True)))
            Return cmd.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Runs the prepared join for one billed assignment and returns the scalar untyped, so the
        ''' caller must convert it. Calls on one instance must not overlap, because each call
        ''' rewrites the shared command's parameter.
        ''' </summary>
        Public Function SelectSetMainGUID(ByVal billedAssignmentGUID As Guid) As Object
            m_dbCmdSelect.Parameters(0).Value = billedAssignmentGUID
            Return m_daoHelper.DB.ExecuteScalar(m_dbCmdSelect)
        End Function

        ''' <summary>
        ''' Disposes only what this helper created; m_base came from the caller, so its reference is
        ''' cleared rather than disposed.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            Utilities.ObjectHelper.DisposeExistingObject(m_dbCmdSelect)
            Utilities.ObjectHelper.DisposeExistingObject(m_daoHelper)
            m_base = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Same build-once pattern as the set lookup, but it reads CircuitGUID straight from
    ''' BilledAssignmentCircuitAssoc with no joins.
    ''' </summary>
    Public Class BilledAssignmentCircuitAssocHelper
        Inherits Unique.Utilities.BaseClass.DisposableBase

        Private m_base As DAOBase
        Private m_dbCmdSelect As DbCommand

        Private m_daoHelper As DAOHelper

        Public Sub New(p_base As DAOBase)
            m_base = p_base
            m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
            m_dbCmdSelect = CreateCommandSelect()
        End Sub


        Private Function CreateCommandSelect() As DbCommand
            Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)
            Dim sch As New Common.Schema.BilledAssignmentCircuitAssoc
            ' The FROM clause names the table literally while the column comes from the schema
            ' object, so a table rename has to be edited here by hand.
            cmd.AddRawSQLText("SELECT " & sch.Fn(Common.Schema.BilledAssignmentCircuitAssoc.Fields.CircuitGUID, True) & " FROM BilledAssignmentCircuitAssoc")
            cmd.AddRawSQLText(" WHERE ")
            ' Creates the command's only parameter, index 0, which SelectCircuitGUID fills.
            cmd.AddSQLExpression(sch.Fn(Common.Schema.BilledAssignmentCircuitAssoc.Fields.BilledAssignmentGUID, False), "=", Guid.Empty, DbType.Guid)

            Return cmd.BuildDbCommand(True)
        End Function

        Public Function SelectCircuitGUID(ByVal billedAssignmentGUID As Guid) As Object
            m_dbCmdSelect.Parameters(0).Value = billedAssignmentGUID
            Return m_daoHelper.DB.ExecuteScalar(m_dbCmdSelect)
        End Function

        Protected Overrides Sub DoDispose()
            Utilities.ObjectHelper.DisposeExistingObject(m_dbCmdSelect)
            Utilities.ObjectHelper.DisposeExistingObject(m_daoHelper)
            m_base = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Mirror of the circuit lookup for segments: it has the same command shape over
    ''' BilledAssignmentSegmentAssoc and returns SegmentGUID.
    ''' </summary>
    Public Class BilledAssignmentSegmentAssocHelper
        Inherits Unique.Utilities.BaseClass.DisposableBase

        Private m_base As DAOBase
        Private m_dbCmdSelect As DbCommand

        Private m_daoHelper As DAOHelper

        Public Sub New(p_base As DAOBase)
            m_base = p_base
            m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
            m_dbCmdSelect = CreateCommandSelect()
        End Sub


        Private Function CreateCommandSelect() As DbCommand
            Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)
            Dim sch As New Common.Schema.BilledAssignmentSegmentAssoc
            cmd.AddRawSQLText("SELECT " & sch.Fn(Common.Schema.BilledAssignmentSegmentAssoc.Fields.SegmentGUID, True) & " FROM BilledAssignmentSegmentAssoc")
            cmd.AddRawSQLText(" WHERE ")
            cmd.AddSQLExpression(sch.Fn(Common.Schema.BilledAssignmentSegmentAssoc.Fields.BilledAssignmentGUID, False), "=", Guid.Empty, DbType.Guid)

            Return cmd.BuildDbCommand(True)
        End Function

        Public Function SelectSegmentGUID(ByVal billedAssignmentGUID As Guid) As Object
            m_dbCmdSelect.Parameters(0).Value = billedAssignmentGUID
            Return m_daoHelper.DB.ExecuteScalar(m_dbCmdSelect)
        End Function

        Protected Overrides Sub DoDispose()
            Utilities.ObjectHelper.DisposeExistingObject(m_dbCmdSelect)
            Utilities.ObjectHelper.DisposeExistingObject(m_daoHelper)
            m_base = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Writes an organisation GUID onto one SetMain row; unlike the lookup helpers, its command
    ''' carries two parameters.
    ''' </summary>
    Public Class SetMainHelper
        Inherits Unique.Utilities.BaseClass.DisposableBase

        Private m_base As DAOBase
        Private m_dbCmdUpdate As DbCommand

        Private m_daoHelper As DAOHelper

        Public Sub New(p_base As DAOBase)
            m_base = p_base
            m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
            m_dbCmdUpdate = CreateCommandUpdateAssoc()
        End Sub


        ''' <summary>
        ''' Builds UPDATE SetMain SET OrganizationGUID=&lt;param&gt; WHERE GUID=&lt;param&gt;; the
        ''' SET parameter is added first and becomes index 0, and the key comparison becomes index
        ''' 1.
        ''' </summary>
        Private Function CreateCommandUpdateAssoc() As DbCommand
            Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)
            cmd.AddRawSQLText("UPDATE SetMain SET ")
            cmd.AddRawSQLText(Common.Schema.SetMain.Fields.OrganizationGUID.ToString & "=")
            cmd.AddSQLParameter(Common.Schema.SetMain.Fields.OrganizationGUID.ToString, Guid.Empty, DbType.Guid)
            cmd.AddRawSQLText(" WHERE ")
            cmd.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
            Return cmd.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Fills the parameters by position. Swapping them would write the set GUID into the
        ''' organisation column of a row keyed by the organisation GUID. The affected-row count is
        ''' discarded, so a GUID with no matching row changes nothing and nothing is reported.
        ''' </summary>
        Public Sub UpdateSetMain(ByVal setMainGUID As Guid, ByVal orgGUID As Guid)
            m_dbCmdUpdate.Parameters(0).Value = orgGUID
            m_dbCmdUpdate.Parameters(1).Value = setMainGUID
            m_daoHelper.DB.ExecuteNonQuery(m_dbCmdUpdate)
        End Sub

        Protected Overrides Sub DoDispose()
            Utilities.ObjectHelper.DisposeExistingObject(m_dbCmdUpdate)
            Utilities.ObjectHelper.DisposeExistingObject(m_daoHelper)
            m_base = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Same update as SetMainHelper, run against the Circuit table.
    ''' </summary>
    Public Class CircuitHelper
        Inherits Unique.Utilities.BaseClass.DisposableBase

        Private m_base As DAOBase
        Private m_dbCmdUpdate As DbCommand

        Private m_daoHelper As DAOHelper

        Public Sub New(p_base As DAOBase)
            m_base = p_base
            m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
            m_dbCmdUpdate = CreateCommandUpdateAssoc()
        End Sub


        Private Function CreateCommandUpdateAssoc() As DbCommand
            Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)
            cmd.AddRawSQLText("UPDATE Circuit SET ")
            cmd.AddRawSQLText(Common.Schema.Circuit.Fields.OrganizationGUID.ToString & "=")
            cmd.AddSQLParameter(Common.Schema.Circuit.Fields.OrganizationGUID.ToString, Guid.Empty, DbType.Guid)
            cmd.AddRawSQLText(" WHERE ")
            cmd.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
            Return cmd.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' Example: UpdateCircuit(c, o) sets parameter 0 to o and parameter 1 to c, giving
        ''' Circuit.OrganizationGUID = o on the row whose GUID is c.
        ''' </summary>
        Public Sub UpdateCircuit(ByVal circuitGUID As Guid, ByVal orgGUID As Guid)
            m_dbCmdUpdate.Parameters(0).Value = orgGUID
            m_dbCmdUpdate.Parameters(1).Value = circuitGUID
            m_daoHelper.DB.ExecuteNonQuery(m_dbCmdUpdate)
        End Sub

        Protected Overrides Sub DoDispose()
            Utilities.ObjectHelper.DisposeExistingObject(m_dbCmdUpdate)
            Utilities.ObjectHelper.DisposeExistingObject(m_daoHelper)
            m_base = Nothing
        End Sub
    End Class

    ''' <summary>
    ''' Same update again, but the table name comes from Common.Schema.Segment.TblName rather than a
    ''' literal.
    ''' </summary>
    Public Class SegmentHelper
        Inherits Unique.Utilities.BaseClass.DisposableBase

        Private m_base As DAOBase
        Private m_dbCmdUpdate As DbCommand

        Private m_daoHelper As DAOHelper

        Public Sub New(p_base As DAOBase)
            m_base = p_base
            m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
            m_dbCmdUpdate = CreateCommandUpdateAssoc()
        End Sub


        Private Function CreateCommandUpdateAssoc() As DbCommand
            Dim cmd As New DAOHelper.DAOCommandBuilder(m_daoHelper)
            cmd.AddRawSQLText("UPDATE " & Common.Schema.Segment.TblName & " SET ")
            cmd.AddRawSQLText(Common.Schema.Segment.Fields.OrganizationGUID.ToString & "=")
            cmd.AddSQLParameter(Common.Schema.Segment.Fields.OrganizationGUID.ToString, Guid.Empty, DbType.Guid)
            cmd.AddRawSQLText(" WHERE ")
            cmd.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
            Return cmd.BuildDbCommand(True)
        End Function

        ''' <summary>
        ''' As with the other update helpers, calls on one instance must not overlap, because each
        ''' call rewrites the shared command's two parameter values.
        ''' </summary>
        Public Sub UpdateSegment(ByVal segmentGUID As Guid, ByVal orgGUID As Guid)
            m_dbCmdUpdate.Parameters(0).Value = orgGUID
            m_dbCmdUpdate.Parameters(1).Value = segmentGUID
            m_daoHelper.DB.ExecuteNonQuery(m_dbCmdUpdate)
        End Sub

        Protected Overrides Sub DoDispose()
            Utilities.ObjectHelper.DisposeExistingObject(m_dbCmdUpdate)
            Utilities.ObjectHelper.DisposeExistingObject(m_daoHelper)
            m_base = Nothing
        End Sub
    End Class

End Namespace
