Imports System.Data.Common
Imports Unique.Utilities

Partial Public Class SetManagement

    ''' <summary>
    ''' Refreshes the name of a set's call pick-up group after the set was saved: the group's own
    ''' renaming rule ("CallPickUpGroup.UPDATE.CPULinkLEN", the group named after its members'
    ''' ports), with the set's port as the candidate port (none when portGuid is empty). The group
    ''' is on the switch switchGuid.
    ''' </summary>
    Public Sub DoCPUNameManagement(switchGuid As System.Guid, callPickUpGroupGuid As System.Guid, portGuid As System.Guid)
        Dim ms As New ModelState("CallPickUpGroup.UPDATE.CPULinkLEN")
        ms.HashTable("CallPickUpGroupGUID") = callPickUpGroupGuid
        ms.HashTable("PortName") = If(portGuid = System.Guid.Empty, String.Empty, GetPortName(portGuid))
        Dim cpuDao As New CallPickUpGroup
        cpuDao.ProcessRequest(ms, m_UserPrivs)
    End Sub

    ''' <summary>The port's name (PortDetail.Port_Name); empty when there is no such port.</summary>
    Private Shared Function GetPortName(portGuid As System.Guid) As String
        Dim port As New Common.Schema.PortDetail
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim b As New DAOHelper.DAOCommandBuilder(helper)
        b.AddRawSQLText("SELECT " & port.Fn(Common.Schema.PortDetail.Fields.Port_Name) & " FROM " & port.TableName & " WHERE ")
        b.AddSQLExpression(port.Fn(Common.Schema.PortDetail.Fields.GUID), "=", portGuid, DbType.Guid)
        Using cmd As DbCommand = b.BuildDbCommand(True)
            Dim value As Object = helper.DB.ExecuteScalar(cmd)
            If value Is Nothing OrElse value Is DBNull.Value Then Return String.Empty
            Return CStr(value)
        End Using
    End Function

End Class
