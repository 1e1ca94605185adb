' Data access for ACD groups, reading and writing through the group schema, with one custom action
' that marks a single member as its group's primary. GetAcdGuid looks up a group's GUID by switch
' and name with a parameterised scalar query, and Do_UpdateSetAsPrimary runs two member-table
' updates in a fixed order.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.CAIRS.Localization.Localizer

Public Class DistributionGroup : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.DistributionGroup
    Public Sub New()
        MyBase.New(Settings())
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.DistributionGroup
        Dim result As New DAOBaseHelper(m_actionClass, "")
        result.SourceSchema = New Common.Schema.AutomaticCallDistributionGroup
        result.Displays.InsertUpdate = "AutomaticCallDistributionGroup.InsertUpdate"
        result.Displays.ListClass = m_actionClass.DisplayList
        Return result
    End Function
    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "DistributionGroup.UPDATE.SetAsPrimary"
                Do_UpdateSetAsPrimary(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    ''' <summary>
    ''' Returns the GUID of the group with this name on this switch, or Guid.Empty when the query
    ''' yields DBNull; both values go in through AddSQLExpression with explicit DbTypes rather than
    ''' being written into the SQL text.
    ''' </summary>
    Friend Function GetAcdGuid(acdName As String, switchGuid As Guid) As Guid
        Dim acdSchema As AutomaticCallDistributionGroup = m_settings.SourceSchema
        Dim dh As New DAOHelper(Nothing)
        Dim cb As New DAOHelper.DAOCommandBuilder(dh)
        cb.AddRawSQLText($"SELECT GUID FROM {acdSchema.TableName} WHERE ")
        cb.AddSQLExpression(acdSchema.Fn(AutomaticCallDistributionGroup.Fields.SwitchGuid), "=", switchGuid, DbType.Guid)
        cb.AddRawSQLText($" AND ")
        cb.AddSQLExpression(acdSchema.Fn(AutomaticCallDistributionGroup.Fields.Name), "=", acdName, DbType.String)
        Dim o As Object = dh.DB.ExecuteScalar(cb.BuildDbCommand)
        If o IsNot DBNull.Value Then
            Return o
        Else
            Return Guid.Empty
        End If
    End Function
    ''' <summary>
    ''' Expects "GUID" (the member to promote) and "GroupGUID" in the model state. The clear must
    ''' run before the set, because in reverse order the first statement would also wipe the flag
    ''' just set. Example: members A, B (primary) and C with pkey C give all false after the first
    ''' update, then only C true.
    ''' </summary>
    Private Sub Do_UpdateSetAsPrimary(p_modelState As ModelState)
        Dim pkey As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim groupGUId As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GroupGUID"))
        Dim helper As New DAOHelper(Nothing)

        Dim cb As New DAOHelper.DAOCommandBuilder(helper)
        Dim acdMemberSchema As New Common.Schema.AutomaticCallDistributionMember
        'Remove the flag for primary from the others in this group
        cb.AddRawSQLText("UPDATE ")
        cb.AddRawSQLText(acdMemberSchema.TableName)
        cb.AddRawSQLText(" SET ")
        cb.AddSQLExpression(acdMemberSchema.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.IsPrimary), "=", False, DbType.Boolean)
        cb.AddRawSQLText(" WHERE ")
        cb.AddSQLExpression(acdMemberSchema.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.AcdGuid), "=", groupGUId, DbType.Guid)

        Dim cmd As System.Data.Common.DbCommand = cb.BuildDbCommand(True)

        helper.DB.ExecuteNonQuery(cmd)

        'Set this one as primary
        cb = New DAOHelper.DAOCommandBuilder(helper)

        ' A fresh builder is used, so this statement carries none of the first statement's text or
        ' parameters.
        cb.AddRawSQLText("UPDATE ")
        cb.AddRawSQLText(acdMemberSchema.TableName)
        cb.AddRawSQLText(" SET ")
        cb.AddSQLExpression(acdMemberSchema.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.IsPrimary), "=", True, DbType.Boolean)
        cb.AddRawSQLText(" WHERE ")
        cb.AddSQLExpression(acdMemberSchema.Fn(Common.Schema.AutomaticCallDistributionMember.Fields.GUID), "=", pkey, DbType.Guid)

        cmd = cb.BuildDbCommand(True)

        helper.DB.ExecuteNonQuery(cmd)
    End Sub
End Class
