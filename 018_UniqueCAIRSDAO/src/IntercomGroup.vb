' Data access for intercom hunt groups on top of DAOBase. The shared Settings helper supplies the
' sort field, schema and display keys to the base constructor. DoDelete turns an in-use failure
' from the base delete into a message about group members. GetIntercomGuid looks up a group's GUID
' from its switch and name with a scalar query.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.ObjectTranslator
Imports Unique.Utilities.Search

Public Class IntercomGroup
    Inherits DAOBase

#Region " Overriders "
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New call, before the instance exists.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim baseHelper As New DAOBase.DAOBaseHelper(New Common.Actions.IntercomGroup, "Intercom Hunt Group")
        baseHelper.PrimarySortField = Common.Schema.IntercomGroup.Fields.Intercom_Name.ToString
        baseHelper.SourceSchema = New Common.Schema.IntercomGroup
        baseHelper.Displays.InsertUpdate = "IntercomGroup.InsertUpdate"
        baseHelper.Displays.List = "IntercomGroup.List"
        Return baseHelper
    End Function

    Protected Overrides Sub DoDelete(ByVal p_ModelState As Utilities.ModelState)
        Try
            MyBase.DoDelete(p_ModelState)
        Catch ex As Exception
            ' Only a failure whose message contains "currently in use" is replaced; the original
            ' exception is kept as the inner exception, and every other error is rethrown.
            If ex.Message.Contains("currently in use") Then
                Throw New Exception("The selected intercom group contains members. You must delete these members before you can delete this group.", ex)
            Else
                Throw ex
            End If
        End Try
    End Sub
#End Region

#Region " Public Functions "
    Public Function GetIntercomGuid(ByVal intName As String, ByVal switchGuid As Guid) As Guid

        Dim daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim command As New DAOHelper.DAOCommandBuilder(daoHelper)
        ' The switch and name conditions go through AddSQLExpression with their DbType and are
        ' joined by raw AND text, so the query matches both columns.
        command.AddRawSQLText("SELECT GUID FROM IntercomGroup WHERE ")
        command.AddSQLExpression(Common.Schema.IntercomGroup.Fields.SwitchGuid.ToString, "=", switchGuid, DbType.Guid)
        command.AddRawSQLText(" AND ")
        command.AddSQLExpression(Common.Schema.IntercomGroup.Fields.Intercom_Name.ToString, "=", intName, DbType.String)

        Dim result As Object = daoHelper.DB.ExecuteScalar(command.BuildDbCommand(True))

        ' A DBNull result gives Guid.Empty; any other value is unboxed as the group's Guid.
        If Not result Is DBNull.Value Then
            Return CType(result, Guid)
        Else
            Return Guid.Empty
        End If

    End Function
#End Region

End Class
