Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema

Namespace Global.Unique.Framework.CallRecord

    ''' <summary>
    ''' A request to reprice call records (ActiveCalls.UPDATE.RepriceRequest): one row of
    ''' UCE_RepriceCalls_Request, not started, that the pricing service takes up. Its parameters come
    ''' under "RequestParameters" and, to limit it to the accounts of a report, the report's key under
    ''' "ReportKey" (none: every account with calls); the request's GUID is returned under "GUID".
    ''' </summary>
    Public NotInheritable Class CallRepriceRequest

        Private Sub New()
        End Sub

        Public Shared Sub Create(ByVal p_modelState As Global.Unique.Utilities.ModelState, ByVal p_user As Global.Unique.Framework.Security.Model.UserPrivileges)
            Dim schema As New UCE_RepriceCalls_Request
            Dim requestGuid As Guid = Guid.NewGuid
            Dim reportKey As String = Global.Unique.Utilities.StringManip.ObjectToString(p_modelState.HashTable("ReportKey"))
            Dim requestedBy As String = If(p_user Is Nothing, String.Empty, p_user.UserName)
            Using dbHelper As New Global.Unique.CAIRS.DAO.DAOHelper(Nothing, Nothing, Nothing)
                Dim db = dbHelper.DB
                Using command As DbCommand = db.GetSqlStringCommand(
                    "INSERT INTO " & schema.TableName & " (" &
                    schema.Fn(UCE_RepriceCalls_Request.Fields.GUID) & ", " & schema.Fn(UCE_RepriceCalls_Request.Fields.Reprice_Parameters) & ", " &
                    schema.Fn(UCE_RepriceCalls_Request.Fields.Date_Time) & ", " & schema.Fn(UCE_RepriceCalls_Request.Fields.Status) & ", " &
                    schema.Fn(UCE_RepriceCalls_Request.Fields.ReportKey) & ", " & schema.Fn(UCE_RepriceCalls_Request.Fields.Requested_By) &
                    ") VALUES (@GUID, @Parameters, @Date, @Status, @ReportKey, @RequestedBy)")
                    db.AddInParameter(command, "@GUID", DbType.Guid, requestGuid)
                    db.AddInParameter(command, "@Parameters", DbType.String, Global.Unique.Utilities.StringManip.ObjectToString(p_modelState.HashTable("RequestParameters")))
                    db.AddInParameter(command, "@Date", DbType.DateTime, DateTime.Now)
                    db.AddInParameter(command, "@Status", DbType.Byte, Global.Unique.CAIRS.Common.Constants.UCE_REQUEST_STATUS_NOTSTARTED)
                    db.AddInParameter(command, "@ReportKey", DbType.String, If(String.IsNullOrEmpty(reportKey), CObj(DBNull.Value), reportKey))
                    db.AddInParameter(command, "@RequestedBy", DbType.String, requestedBy)
                    db.ExecuteNonQuery(command)
                End Using
            End Using
            p_modelState.HashTable("GUID") = requestGuid
        End Sub

    End Class

End Namespace
