' Reads and maintains the service exception log table through DAOBase. GetSettings supplies the
' schema, a sort on Date_Time and the display keys to the base constructor. ManageCustomActionKey
' sends the "ServiceExceptionLog.ClearSecurityLog" key to a table-wide delete and passes every
' other key to the base class. The shared Do_Insert writes an entry through ExceptionLogHelper, so
' callers need no instance.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Helpers.DAOCore.Log
Imports Unique.Utilities

Public Class ServiceExceptionLog
	Inherits DAOBase


	Public Sub New()
		MyBase.New(GetSettings)
	End Sub

	Private Shared Function GetSettings() As DAOBaseHelper
		Dim returnItem As New DAOBaseHelper(New Common.Actions.ServiceExceptionLog, "Service Exception Log")
		returnItem.SourceSchema = New Common.Schema.ServiceExceptionLog
		returnItem.PrimarySortField = Common.Schema.ServiceExceptionLog.Fields.Date_Time.ToString
		returnItem.Displays.InsertUpdate = "ServiceExceptionLog.InsertUpdate"
		returnItem.Displays.List = "ServiceExceptionLog.List"
		Return returnItem

	End Function

	Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
		Select Case p_modelState.ActionKey
			Case "ServiceExceptionLog.ClearSecurityLog"
				DoClearAllLogs(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select

	End Sub

	Private Sub DoClearAllLogs(p_modelState As ModelState)

		Dim schema As New Common.Schema.ServiceExceptionLog
		Dim dh As New DAOHelper(Nothing, Nothing, Nothing)
		Dim cb As New DAOHelper.DAOCommandBuilder(dh)
		' There is no WHERE clause, so every row in the log table is deleted. The affected-row
		' count goes back to the caller under the ReturnValue key.
		cb.AddRawSQLText("Delete From " & schema.TableName)
		Dim RecordsAffected As Integer = dh.DB.ExecuteNonQuery(cb.BuildDbCommand(True))
		p_modelState.HashTable("ReturnValue") = RecordsAffected
	End Sub

	Public Shared Sub Do_Insert(ByVal p_modelState As ModelState)

		Dim log As New ExceptionLogHelper
		log.DoInsertExceptionDirect(p_modelState)
	End Sub

End Class
