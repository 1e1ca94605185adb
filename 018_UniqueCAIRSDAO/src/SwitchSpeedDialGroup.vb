' Data access for the speed dial groups that belong to a switch. The constructor configures the
' base class with the group schema, the display names, and a parent GUID field taken from the
' action class's list display. The extra methods run their own parameterised queries against the
' group table, filtering by switch GUID, by group GUID, or by switch plus group number. Each
' overload that takes no helper builds a fresh DAOHelper and delegates to the overload that
' accepts one, so callers can pass an existing helper instead.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Enumerations
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.DAO
Imports Unique.Utilities.Connections
Imports Unique.Utilities.Search
Imports Unique.CoreBase.DataObjectBase
Imports Unique.Utilities.Schema
Imports Microsoft.Practices.EnterpriseLibrary.Data
Imports System.DirectoryServices
Imports System.Text.RegularExpressions
Imports Unique.Utilities.ModelStateData
Imports System.Security.Cryptography

Public Class SwitchSpeedDialGroup
	Inherits DAOBase

#Region " Members "
	''' <summary>
	''' This field is shared by every instance, and each construction replaces it with a new action
	''' class before the settings read its list display.
	''' </summary>
	Private Shared m_actionClass As Common.Actions.SwitchSpeedDialGroup
#End Region

#Region " Construction "

	Public Sub New()
		MyBase.New(Settings())
	End Sub

	''' <summary>
	''' Runs as the argument to the base constructor, before the instance exists, so it is Shared
	''' and keeps the action class in a shared field.
	''' </summary>
	Private Shared Function Settings() As DAOBaseHelper
		Dim p As DAOBaseHelper

		m_actionClass = New Common.Actions.SwitchSpeedDialGroup
		p = New DAOBaseHelper(m_actionClass, "Switch Speed Dial Group")
		p.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName
		p.SourceSchema = New Common.Schema.SwitchSpeedDialGroup
		p.Displays.InsertUpdate = "SwitchSpeedDialGroup.InsertUpdate"
		p.Displays.ListClass = m_actionClass.DisplayList
		Return p
	End Function

#End Region

       ''' <summary>
       ''' Maps GroupNumber to group GUID for one switch. For example, rows (g1, 3) and (g2, 7) give
       ''' {3: g1, 7: g2}, and no rows give an empty table. Hashtable.Add throws an
       ''' ArgumentException if two groups on the switch share a number.
       ''' </summary>
       Friend Shared Function ListSwitchSpeedDialGroupBySwitch(ByVal switchGuid As Guid, ByVal daoHelper As DAOHelper) As Hashtable
           Dim q As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
           q.AddRawSQLText("SELECT " & Common.Schema.SwitchSpeedDialGroup.Fields.GUID.ToString & "," & Common.Schema.SwitchSpeedDialGroup.Fields.GroupNumber.ToString & " FROM ")
           q.AddRawSQLText(Common.Schema.SwitchSpeedDialGroup.TblName & " WHERE ")
           q.AddSQLExpression(Common.Schema.SwitchSpeedDialGroup.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
           ' The Using block still closes the reader when the method returns from inside it.
           Using reader As IDataReader = daoHelper.DB.ExecuteReader(q.BuildDbCommand(True))
               Dim ht As Hashtable = New Hashtable
               While reader.Read
                   ' Column 1 is GroupNumber and column 0 is GUID, following the column order in
                   ' the SELECT above.
                   ht.Add(reader(1), reader(0))
               End While
               Return (ht)
           End Using
       End Function

       Friend Function GetSwitchSpeedDialGroup_switchGUID(ByVal switchGUID As Guid) As DataTable
           Dim p_daoHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
           Return GetSwitchSpeedDialGroup_switchGUID(switchGUID, p_daoHelper)
       End Function

       Friend Function GetSwitchSpeedDialGroup_switchGUID(ByVal switchGUID As Guid, ByVal daoHelper As DAOHelper) As DataTable
           Dim q As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
           q.AddRawSQLText("SELECT * FROM " & Common.Schema.SwitchSpeedDialGroup.TblName & " WHERE ")
           q.AddSQLExpression(Common.Schema.SwitchSpeedDialGroup.Fields.SwitchGUID.ToString, "=", switchGUID, DbType.Guid)
           Dim p_ds As DataTable = Nothing
           ' p_ds starts as Nothing, so the TableName line below depends on FillTable handing the
           ' filled table back through its first argument.
           DataTableLoader.FillTable(p_ds, daoHelper, q.BuildDbCommand(True))
           p_ds.TableName = Common.Schema.SwitchSpeedDialGroup.TblName
           Return (p_ds)
       End Function

       Friend Function GetSwitchSpeedDialGroup_switchSpeedDialGroupGUID(ByVal switchSpeedDialGroupGUID As Guid) As DataTable
           Dim p_daoHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
           Return GetSwitchSpeedDialGroup_switchSpeedDialGroupGUID(switchSpeedDialGroupGUID, p_daoHelper)
       End Function

       ''' <summary>
       ''' Same query as the switch overload, but it filters on the group's own GUID column instead
       ''' of SwitchGUID.
       ''' </summary>
       Friend Function GetSwitchSpeedDialGroup_switchSpeedDialGroupGUID(ByVal switchSpeedDialGroupGUID As Guid, ByVal daoHelper As DAOHelper) As DataTable
           Dim q As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
           q.AddRawSQLText("SELECT * FROM " & Common.Schema.SwitchSpeedDialGroup.TblName & " WHERE ")
           q.AddSQLExpression(Common.Schema.SwitchSpeedDialGroup.Fields.GUID.ToString, "=", switchSpeedDialGroupGUID, DbType.Guid)
           Dim p_ds As DataTable = Nothing
           DataTableLoader.FillTable(p_ds, daoHelper, q.BuildDbCommand(True))
           p_ds.TableName = Common.Schema.SwitchSpeedDialGroup.TblName
           Return (p_ds)
       End Function

       ''' <summary>
       ''' The group number arrives as a string and is bound as DbType.String. A NULL GUID gives
       ''' Guid.Empty. With no matching row the scalar is Nothing, which CType also turns into
       ''' Guid.Empty. With several matches, the first row's value is returned.
       ''' </summary>
       Public Function GetSwitchSpeedDialGroupGuid(ByVal intName As String, ByVal switchGuid As Guid) As Guid
           Dim daoHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
           Dim q As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
           q.AddRawSQLText("SELECT GUID FROM " & Common.Schema.SwitchSpeedDialGroup.TblName & " WHERE ")
           q.AddSQLExpression(Common.Schema.SwitchSpeedDialGroup.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
           q.AddRawSQLText(" AND ")
           q.AddSQLExpression(Common.Schema.SwitchSpeedDialGroup.Fields.GroupNumber.ToString, "=", intName, DbType.String)
           Dim b As Object = daoHelper.DB.ExecuteScalar(q.BuildDbCommand(True))
           If Not b Is DBNull.Value Then
               Return (CType(b, Guid))
           Else
               Return (Guid.Empty)
           End If
       End Function

       ''' <summary>
       ''' Uses the same filter as GetSwitchSpeedDialGroupGuid but returns every column of the
       ''' matching rows as a DataSet.
       ''' </summary>
       Public Function GetSwitchSpeedDialGroupDS(ByVal intName As String, ByVal switchGuid As Guid) As DataSet
           Dim daoHelper As DAOHelper = New DAOHelper(Nothing, Nothing, Nothing)
           Dim q As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(daoHelper)
           q.AddRawSQLText("SELECT * FROM " & Common.Schema.SwitchSpeedDialGroup.TblName & " WHERE ")
           q.AddSQLExpression(Common.Schema.SwitchSpeedDialGroup.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
           q.AddRawSQLText(" AND ")
           q.AddSQLExpression(Common.Schema.SwitchSpeedDialGroup.Fields.GroupNumber.ToString, "=", intName, DbType.String)
           Dim b As DataSet = daoHelper.DB.ExecuteDataSet(q.BuildDbCommand(True))
           Return (b)
       End Function

   End Class
