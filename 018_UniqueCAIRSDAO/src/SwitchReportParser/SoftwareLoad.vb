' Finds the software load text of a switch with two scalar queries that share one helper. The
' first reads the switch row's SoftwareLoadGUID. The second reads Software_Load from the
' SwitchSoftwareLoad row with that GUID.
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Business
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.BusinessBase
Imports Unique.CAIRS.Common.Actions


Namespace SwitchReportParser
	Public Class SoftwareLoad

        Public Shared Function FindSoftwareLoad(ByVal switchGUID As System.Guid) As String
            Dim switchSoftwareLoadRoleFK As Guid
            Dim _helper As DAOHelper
            Dim _cmdBldr As DAOHelper.DAOCommandBuilder

            Dim softwareLoad As String

            _helper = New DAOHelper()

            'get the switchSoftwareLoadRoleFK from switch table
            _cmdBldr = New DAOHelper.DAOCommandBuilder(_helper)
            _cmdBldr.AddRawSQLText("SELECT " & Common.Schema.Switch.Fields.SoftwareLoadGUID.ToString & _
                                        " FROM " & Common.Schema.Switch.TblName & _
                                        " WHERE ")
            _cmdBldr.AddSQLExpression(Common.Schema.Switch.Fields.GUID.ToString, "=", switchGUID, DbType.Guid)

            ' The scalar result is converted to a Guid so it can be bound as a DbType.Guid
            ' parameter in the second query.
            switchSoftwareLoadRoleFK = GuidHelper.ObjectToGuid(_helper.DB.ExecuteScalar(_cmdBldr.BuildDbCommand))

            'get software load
            _cmdBldr = New DAOHelper.DAOCommandBuilder(_helper)
            _cmdBldr.AddRawSQLText("SELECT " & Common.Schema.SwitchSoftwareLoad.Fields.Software_Load.ToString & _
                               " FROM SwitchSoftwareLoad" & _
                               " WHERE ")
            _cmdBldr.AddSQLExpression(Common.Schema.SwitchSoftwareLoad.Fields.GUID.ToString, "=", switchSoftwareLoadRoleFK, DbType.Guid)
            ' Only the first column of the first matching row is read. That Object is assigned
            ' straight to the String result.
            softwareLoad = _helper.DB.ExecuteScalar(_cmdBldr.BuildDbCommand)

            Return softwareLoad

        End Function


	End Class
End Namespace
