' Data access for the record-locking table, shown as open record notifications. Settings
' configures the schema, the displays and a sort by user. A DeleteAll action empties the table,
' and DoSelect formats the open time for display.
#Region " Imports "

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Imports root = Unique.CoreBase

#End Region

Public Class RecordLocking
	Inherits DAOBase

#Region " Class "


	''' <summary>
	''' Provides settings for record locking
	''' </summary>
	Private Shared Shadows Function Settings() As DAOBase.DAOBaseHelper
		Dim returnValue As New DAOBaseHelper(New Common.Actions.RecordLocking, "Open Record Notification")
		returnValue.PrimarySortField = Schema.RecordLocking.Fields.UserGUID.ToString
		returnValue.SourceSchema = New Schema.RecordLocking()
		returnValue.Displays.InsertUpdate = "RecordLocking.InsertUpdate"
		returnValue.Displays.List = "RecordLocking.List"

		' Selects through this DAO are flagged to skip record locking.
		returnValue.SkipRecordLockOnSelect = True

		Return returnValue
	End Function

#End Region

#Region " Constructor "

	Sub New()
		MyBase.New(Settings)

	End Sub


#End Region
	''' <summary>
	'''   Helps process all action keys other than standard CRUD action keys 
	''' </summary>
	''' <param name="p_modelState"></param>
	''' <remarks>
	''' </remarks>
	Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)

		Select Case p_modelState.ActionKey
			' This key is matched as a literal string, not through the action class.
			Case "RecordLocking.DeleteAll"
				Do_DeleteAll(p_modelState)
			Case Else
				MyBase.ManageCustomActionKey(p_modelState)
		End Select


	End Sub

	Private Sub Do_DeleteAll(ByVal p_modelState As Unique.Utilities.ModelState)
		Dim rl As New Schema.RecordLocking
		Dim d As New DAOHelper(Nothing, Nothing, Nothing)
		Dim cmd As New DAOHelper.DAOCommandBuilder(d)
		' The DELETE has no WHERE clause, so every lock row in the table is removed, whatever the
		' model state holds.
		cmd.AddRawSQLText("DELETE FROM " & rl.TableName)
		Dim ncmd As System.Data.Common.DbCommand = cmd.BuildDbCommand(True)
		' Uses its own connection, which the Finally block closes whether or not the delete
		' succeeds; the Catch only rethrows.
		ncmd.Connection = d.DB.CreateConnection
		ncmd.Connection.Open()

		Try
			ncmd.ExecuteNonQuery()
		Catch ex As Exception
			Throw
		Finally
			ncmd.Connection.Close()
		End Try

	End Sub

	Protected Overrides Sub DoDelete(ByVal p_ModelState As Unique.Utilities.ModelState)
		MyBase.DoDelete(p_ModelState)
	End Sub

	Protected Overrides Sub DoSelect(ByVal p_modelState As Unique.Utilities.ModelState)
		MyBase.DoSelect(p_modelState)
		' Formatting runs only when the select produced a DataSet with at least one table; the
		' first table's Open_Time column is then shown as date and time, with a readable caption.
		If (p_modelState.HashTable("DataSet") IsNot Nothing) Then
			If (DirectCast(p_modelState.HashTable("DataSet"), DataSet) IsNot Nothing AndAlso DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables.Count > 0) Then
				Dim col As DataColumn = DirectCast(p_modelState.HashTable("DataSet"), DataSet).Tables(0).Columns(Schema.RecordLocking.Fields.Open_Time.ToString)
				Common.Display.Properties.ColumnDataFormat(col) = Unique.CoreBase.Binding.ADONet.Properties.DataFormat.DateAndTime
				col.Caption = "Open Date and Time"
			End If
		End If
	End Sub



End Class
