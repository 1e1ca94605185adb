' Reads and writes the SMA session log. ProcessRequest routes three action keys to private
' handlers. Each handler builds a display filtered by the user's privileges and puts the DataSet
' in the model state's HashTable under "DataSet". Errors are reported through modState.Exception
' instead of being thrown. LogSMASessionInput is a separate public entry point that resolves a
' switch GUID and then builds and runs a parameterised insert of one log row.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class SMALogging
	Implements IDAOHandler

	''' <summary>
	''' Dispatches on the exact ActionKey string. An unknown key is not thrown; it is stored in
	''' p_modelState.Exception, so callers must check that property.
	''' </summary>
	Public Sub ProcessRequest(p_modelState As Utilities.ModelState, p_privileges As Common.Privileges) Implements IDAOHandler.ProcessRequest
		Select Case p_modelState.ActionKey
			Case "SMALogging.LIST"
				Do_List(p_modelState, p_privileges)

			Case "SMALogging.LIST.GETSESSIONSBYSWITCH"
				Do_GetSessionsBySwitch(p_modelState, p_privileges)

			Case "SMALogging.LIST.GETSESSION"
				Do_GetSession(p_modelState, p_privileges)

			Case Else
				p_modelState.Exception = New InvalidOperationException(p_modelState.ActionKey.ToString & " is not implemented")
		End Select

	End Sub

	Private Shared Sub Do_List(modState As Utilities.ModelState, privs As Common.Privileges)
		Dim db As New DisplayBuilderHelper
		Try
			' The "GUID" entry is cast straight to Guid, so it must hold a boxed Guid and not a
			' string. A failed cast is caught below and reported through modState.Exception. The
			' last argument is the SmaSessions view's SessionID field name.
			Dim ds As DataSet = db.BuildDisplayDataByUserPrivileges("SMALogging.List",
													privs,
													CType(modState.HashTable("GUID"), Guid),
													Common.Schema.View.SmaSessions.Fields.SessionID.ToString)
			modState.HashTable.Add("DataSet", ds)
		Catch ex As Exception
			modState.Exception = ex
		End Try
	End Sub

	''' <summary>
	''' Writes one log row for a session. The switch, session and data reads happen before the Try,
	''' so a missing key, an unparseable session id or an unresolvable switch reaches the caller.
	''' Any failure while building or running the insert is only written to the event log as
	''' Information and then swallowed.
	''' </summary>
	Public Shared Sub LogSMASessionInput(modState As Utilities.ModelState,
										 origination As Common.Schema.SMALogging.StartingLocation,
										 privs As Common.Privileges)
		Dim switchGuid As Guid = ResolveSwitchGuid(modState)
		Dim sessionID As Guid = New Guid(modState.HashTable("SMASessionID").ToString())
		Dim data As String = modState.HashTable("Data").ToString()
		Dim dao As New DAOHelper(Nothing, Nothing, Nothing)
		Try
			Dim cmd As DbCommand = GetSMASessionLoggingCommand(dao, switchGuid,
															   sessionID, data,
															   origination, privs)
			dao.DB.ExecuteNonQuery(cmd)
		Catch ex As Exception
			Common.EventLogWriter.WriteToEventLog(ex.Message, EventLogEntryType.Information)
		End Try
	End Sub

	''' <summary>
	''' Prefers an explicit "SwitchGUID". Otherwise it loads the SwitchConnection record named by
	''' "ConnectionGUID" and returns that record's SwitchGUID. With neither key it throws.
	''' </summary>
	Private Shared Function ResolveSwitchGuid(modState As Utilities.ModelState) As Guid
		If modState.HashTable.ContainsKey("SwitchGUID") Then
			Return GuidHelper.ObjectToGuid(modState.HashTable("SwitchGUID"))
		ElseIf modState.HashTable.ContainsKey("ConnectionGUID") Then
			Dim connGuid As Guid = GuidHelper.ObjectToGuid(modState.HashTable("ConnectionGUID"))
			Dim conn As DTO.Table.SwitchConnection.DTOBasic
			conn = Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.Table.SwitchConnection.DTOBasic).Single(connGuid)
			Return conn.SwitchGUID
		Else
			Throw New ApplicationException("Unable to resolve switch record for SMA Logging.")
		End If
	End Function

	Private Shared Function GetSMASessionLoggingCommand(dao As DAOHelper,
														switchGuid As Guid, sessionID As Guid,
														message As String, origination As Integer,
														privs As Common.Privileges) As DbCommand
		Dim schema As New Common.Schema.SMALogging
		With New DAOHelper.DAOCommandBuilder(dao)
			' The column list and the parameters below use the same order: GUID, Message,
			' Origination, SessionID, SwitchGUID, UserGUID, DateTime. Adding or moving a column
			' means changing both lists together.
			.AddRawSQLText("insert into " & schema.TableName & " ([" & schema.Fn(Common.Schema.SMALogging.Fields.GUID) & "], [")
			.AddRawSQLText(schema.Fn(Common.Schema.SMALogging.Fields.Message) & "], [")
			.AddRawSQLText(schema.Fn(Common.Schema.SMALogging.Fields.Origination) & "], [" & schema.Fn(Common.Schema.SMALogging.Fields.SessionID))
			.AddRawSQLText("], [" & schema.Fn(Common.Schema.SMALogging.Fields.SwitchGUID) & "], [")
			.AddRawSQLText(schema.Fn(Common.Schema.SMALogging.Fields.UserGUID) & "], [")
			.AddRawSQLText(schema.Fn(Common.Schema.SMALogging.Fields.DateTime) & "]) values (")
			' Each call inserts a newly generated row GUID, and the timestamp below is the local
			' DateTime.Now.
			.AddSQLParameter(schema.Fn(Common.Schema.SMALogging.Fields.GUID), Guid.NewGuid, DbType.Guid)
			.AddRawSQLText(", ")
			.AddSQLParameter(schema.Fn(Common.Schema.SMALogging.Fields.Message), message, DbType.String)
			.AddRawSQLText(", ")
			.AddSQLParameter(schema.Fn(Common.Schema.SMALogging.Fields.Origination), origination, DbType.Int32)
			.AddRawSQLText(", ")
			.AddSQLParameter(schema.Fn(Common.Schema.SMALogging.Fields.SessionID), sessionID, DbType.Guid)
			.AddRawSQLText(", ")
			.AddSQLParameter(schema.Fn(Common.Schema.SMALogging.Fields.SwitchGUID), switchGuid, DbType.Guid)
			.AddRawSQLText(", ")
			.AddSQLParameter(schema.Fn(Common.Schema.SMALogging.Fields.UserGUID), privs.UserGUID, DbType.Guid)
			.AddRawSQLText(", ")
			.AddSQLParameter(schema.Fn(Common.Schema.SMALogging.Fields.DateTime), DateTime.Now, DbType.DateTime)
			.AddRawSQLText(")")
			Return .BuildDbCommand(True)
		End With
	End Function

	''' <summary>
	''' Takes nothing from the model state except the user's privileges; the display key alone
	''' decides which rows come back.
	''' </summary>
	Private Shared Sub Do_GetSessionsBySwitch(modState As Utilities.ModelState, privs As Common.Privileges)
		Dim db As New DisplayBuilderHelper
		Try
			Dim ds As DataSet = db.BuildDisplayDataByUserPrivileges("SMALogging.GETSESSIONSBYSWITCH",
																	privs)
			modState.HashTable.Add("DataSet", ds)
		Catch ex As Exception
			modState.Exception = ex
		End Try
	End Sub

	''' <summary>
	''' Reuses the SMALogging.List display, filtered to one session id and ordered by DateTime
	''' so entries read in sequence.
	''' </summary>
	Private Shared Sub Do_GetSession(modState As Utilities.ModelState, privs As Common.Privileges)
		Dim db As New DisplayBuilderHelper
		Try
			Dim sSearchItem As New Utilities.Search.Item(
			   Schema.SMALogging.Fields.SessionID.ToString, "=", modState.HashTable("GUID"), DbType.Guid)
			Dim ds As DataSet = db.BuildDisplayDataByUserPrivileges("SMALogging.List",
									 privs, sSearchItem,
									 " ORDER BY " & Schema.SMALogging.Fields.DateTime.ToString)
			modState.HashTable.Add("DataSet", ds)
		Catch ex As Exception
			modState.Exception = ex
		End Try
	End Sub

End Class
