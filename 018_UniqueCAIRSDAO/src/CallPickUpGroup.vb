' Data access for call pickup groups, built on DAOBase with settings that sort by Call_Pickup_Name
' and name the insert/update and list displays. Two extra action keys are dispatched here: a
' CPULinkLEN update, which may rename a group from the port data in its linked CallPickUpLinkLEN
' row and the PortName in the ModelState, and a member detail list. Deletes turn "currently in
' use" errors into a message about existing members. Several lookups read groups and members by
' switch or group GUID. Each query creates its own DAOHelper unless the caller passes one in.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports System.Text.RegularExpressions

Public Class CallPickUpGroup
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim _settings As DAOBaseHelper

        _settings = New DAOBaseHelper(New Common.Actions.CallPickUpGroup, GetType(CallPickUpGroup).Name)
        _settings.PrimarySortField = Unique.CAIRS.Common.Schema.CallPickUpGroup.Fields.Call_Pickup_Name.ToString

        _settings.SourceSchema = New Unique.CAIRS.Common.Schema.CallPickUpGroup
        _settings.Displays.InsertUpdate = "CallPickUpGroup.InsertUpdate"
        _settings.Displays.List = "CallPickUpGroup.List"
        Return _settings
    End Function

    ''' <summary>
    ''' Keys not handled here go to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey


            Case "CallPickUpGroup.UPDATE.CPULinkLEN"
                Do_CPULinkLEN(p_modelState)
            Case "CallPickUpGroup.LIST.MemberDetail"
                Me.DoList(p_modelState, New CAIRS.Common.Display.Keys.CallPickupGroupMemberDetail.DisplayList, True)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    ''' <summary>
    ''' Needs CallPickUpGroupGUID in the HashTable and uses only the first view row; with no row,
    ''' nothing changes. PortName is missing or Nothing: VB treats Nothing as equal to "", so it
    ''' takes the empty-port branch.
    ''' </summary>
    Private Sub Do_CPULinkLEN(ByVal p_modelState As ModelState)
        Dim callPickUpGroupGUID As Guid = CType(p_modelState.HashTable("CallPickUpGroupGUID"), Guid)
        Dim callPickUpLinkLEN As DataTable = GetCallPickUpLinkLEN_GUID(callPickUpGroupGUID)
        If callPickUpLinkLEN.Rows.Count > 0 Then
            Dim callPickUpLinkLENSchema As New Unique.CAIRS.Common.Schema.View.CallPickUpLinkLEN
            Dim row As DataRow = callPickUpLinkLEN.Rows(0)
            Dim oldbegPort As String = CType(row(callPickUpLinkLENSchema.Fn(View.CallPickUpLinkLEN.Fields.LogicalEndBeginning, False)), String)
            Dim oldEndPort As String = CType(row(callPickUpLinkLENSchema.Fn(View.CallPickUpLinkLEN.Fields.LogicalEndEnd, False)), String)
            Dim portName As String = CType(p_modelState.HashTable("PortName"), String)
            ' Ports are compared by their digits alone. Example: "1-02-03" becomes 10203 and
            ' "1-02-05" becomes 10205; 10203 is lower, so the group takes the new name. Each
            ' compared port must hold at least one digit and fit in a Long, or CLng fails.
            If portName <> "" Then
                Dim cleanBeg As String = CleanUpPort(portName)
                Dim cleanoldEnd As String = CleanUpPort(oldEndPort)

                If CLng(cleanBeg) < CLng(cleanoldEnd) Then
                    SetCallPickUpGroupName_GUID(callPickUpGroupGUID, portName)
                ElseIf CLng(cleanBeg) = CLng(cleanoldEnd) Then
                    Dim cleanoldbeg As String = CleanUpPort(oldbegPort)
                    If CLng(cleanBeg) < CLng(cleanoldbeg) Then
                        SetCallPickUpGroupName_GUID(callPickUpGroupGUID, portName)
                    End If
                End If
            Else
                ' With no new port, the group takes the old end port as its name, but only when
                ' the old range spans more than one port.
                If oldbegPort <> oldEndPort Then
                    SetCallPickUpGroupName_GUID(callPickUpGroupGUID, oldEndPort)
                End If
            End If

        End If
    End Sub

    ''' <summary>
    ''' Removes every non-digit character, so "A1/2" becomes "12" and a string with no digits
    ''' becomes "".
    ''' </summary>
    Public Function CleanUpPort(ByVal input As String) As String
        Dim pattern As String = "[^0-9]"
        Dim replacement As String = ""
        Return Regex.Replace(input, pattern, replacement)

    End Function
    ''' <summary>
    ''' Returns the first result table; any failure is rethrown wrapped with the inner exception
    ''' attached.
    ''' </summary>
    Private Function GetCallPickUpLinkLEN_GUID(ByVal callPickUpGroupGUID As Guid) As DataTable
        Try
            Dim doh As New DAOHelper(Nothing, Nothing, Nothing)
            Dim ds As New DataSet
            Dim cmd As System.Data.Common.DbCommand = GetCallPickUpLinkLEN_GUIDCommand(doh, callPickUpGroupGUID)
            ds = doh.DB.ExecuteDataSet(cmd)
            Return ds.Tables(0)
        Catch ex As Exception
            Throw New Exception("Error in GetCallPickUpGroup_GUID", ex)
        End Try
    End Function

    ''' <summary>
    ''' The GUID is added as a typed Guid parameter rather than as text pasted into the SQL.
    ''' </summary>
    Private Function GetCallPickUpLinkLEN_GUIDCommand(ByVal doHelper As DAOHelper, ByVal callPickUpGroupGUID As Guid) As Data.Common.DbCommand
        Dim schema As New Unique.CAIRS.Common.Schema.View.CallPickUpLinkLEN
        Dim cmSB As New DAOHelper.DAOCommandBuilder(doHelper)
        cmSB.AddRawSQLText(String.Concat("SELECT * FROM ", "CallPickUpLinkLEN", " WHERE "))
        cmSB.AddSQLExpression(schema.Fn(View.CallPickUpLinkLEN.Fields.GUID, False), "=", callPickUpGroupGUID, DbType.Guid)

        Return cmSB.BuildDbCommand(True)
    End Function

    Private Sub SetCallPickUpGroupName_GUID(ByVal callPickUpGroupGUID As Guid, ByVal callPickUpGroupName As String)
        Dim schema As New Common.Schema.CallPickUpGroup
        Dim doH As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmSB As New DAOHelper.DAOCommandBuilder(doH)
        cmSB.AddRawSQLText((String.Concat("UPDATE ", schema.TableName, " SET ")))
        cmSB.AddRawSQLText(String.Concat(Common.Schema.CallPickUpGroup.Fields.Call_Pickup_Name.ToString, "="))
        cmSB.AddSQLParameter(Common.Schema.CallPickUpGroup.Fields.Call_Pickup_Name.ToString, callPickUpGroupName, DbType.String)
        cmSB.AddRawSQLText(" WHERE ")
        cmSB.AddSQLExpression("GUID", "=", callPickUpGroupGUID, DbType.Guid)

        doH.DB.ExecuteNonQuery(cmSB.BuildDbCommand(True))
    End Sub
    ''' <summary>
    ''' Only errors whose message contains "currently in use" are replaced, keeping the original as
    ''' the inner exception; all others are rethrown.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)

        Try
            MyBase.DoDelete(p_ModelState)
        Catch ex As Exception
            If ex.Message.Contains("currently in use") Then
                Throw New Exception("The selected call pickup group contains members. You must delete these members before you can delete this group.", ex)
            Else
                Throw ex
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Finds a group by switch and exact name. A DBNull result gives Guid.Empty. When no row
    ''' matches, ExecuteScalar returns Nothing, and CType of Nothing to Guid also yields Guid.Empty.
    ''' </summary>
    Public Function GetCpuGuid(intName As String, switchGuid As Guid) As Guid
        Dim doh As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmb As New DAOHelper.DAOCommandBuilder(doh)
        cmb.AddRawSQLText(String.Concat("SELECT GUID FROM ", Common.Schema.CallPickUpGroup.TblName, " WHERE "))
        cmb.AddSQLExpression(Common.Schema.CallPickUpGroup.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
        cmb.AddRawSQLText(" AND ")
        cmb.AddSQLExpression(Common.Schema.CallPickUpGroup.Fields.Call_Pickup_Name.ToString, "=", intName, DbType.String)
        Dim obj As Object = doh.DB.ExecuteScalar(cmb.BuildDbCommand(True))
        If obj IsNot DBNull.Value Then
            Return CType(obj, Guid)
        Else
            Return Guid.Empty
        End If
    End Function


    ''' <summary>
    ''' Same as the overload below, but with a DAOHelper of its own.
    ''' </summary>
    Friend Function DoRealListByGroup(ByVal cpuGroupGuid As Guid) As DataTable
        Dim doh As New DAOHelper(Nothing, Nothing, Nothing)
        Return DoRealListByGroup(cpuGroupGuid, doh)
    End Function
    ''' <summary>
    ''' Takes the caller's DAOHelper so the query can share its connection. dt starts as Nothing and
    ''' is set by FillTable, then named after the member table.
    ''' </summary>
    Friend Function DoRealListByGroup(ByVal cpuGroupGuid As Guid, ByVal daoHelper As DAOHelper) As DataTable
        Dim cmb As New DAOHelper.DAOCommandBuilder(daoHelper)
        cmb.AddRawSQLText(String.Concat("SELECT * FROM ", Common.Schema.CallPickUpGroupMember.TblName, " WHERE "))
        cmb.AddSQLExpression(Common.Schema.CallPickUpGroupMember.Fields.CallPickupGroupGuid.ToString, "=", cpuGroupGuid, DbType.Guid)
        Dim dt As DataTable = Nothing
        DataTableLoader.FillTable(dt, daoHelper, cmb.BuildDbCommand(True))

        dt.TableName = Common.Schema.CallPickUpGroupMember.TblName
        Return dt
    End Function

    ''' <summary>
    ''' Maps each group name on the switch to its GUID. The SELECT order puts the GUID at index 0
    ''' and the name at index 1. If two groups on one switch share a name, Hashtable.Add throws.
    ''' Using closes the reader even on the early Return.
    ''' </summary>
    Friend Shared Function ListCPUGroupBySwitch(switchGuid As Guid, daoHelper As DAOHelper) As Hashtable
        Dim cmb As New DAOHelper.DAOCommandBuilder(daoHelper)
        cmb.AddRawSQLText(String.Concat("SELECT ", Common.Schema.CallPickUpGroup.Fields.GUID.ToString, ",", Common.Schema.CallPickUpGroup.Fields.Call_Pickup_Name.ToString, " FROM "))
        cmb.AddRawSQLText(String.Concat(Common.Schema.CallPickUpGroup.TblName, " WHERE "))
        cmb.AddSQLExpression(Common.Schema.CallPickUpGroup.Fields.SwitchGUID.ToString, "=", switchGuid, DbType.Guid)
        Using dr As IDataReader = daoHelper.DB.ExecuteReader(cmb.BuildDbCommand(True))
            Dim cpuHt As New Hashtable
            While dr.Read
                cpuHt.Add(dr(1), dr(0))
            End While
            Return cpuHt
        End Using
    End Function

End Class
