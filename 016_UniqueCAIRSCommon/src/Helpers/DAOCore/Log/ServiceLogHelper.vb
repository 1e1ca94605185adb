Imports Unique.CAIRS.Common.Helpers.DAOCore.CESServiceManager
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table
Imports Unique.DTO.Table.ServiceManagerConfiguration
Imports Unique.DTO.Table.ServiceManagerLogging
Imports Unique
Imports Unique.CAIRS.Common.Helpers.Utility
Namespace Helpers.DAOCore.Log
	''' <summary>
	''' Wrapper for the ServiceLogHelper class to prevent crashes when Nothing is passed in
	''' </summary>
	Public Class ServiceLogWrapper

		''' <summary>
		''' Must contain a valid helper object.
		''' </summary>
		Public Property Helper As ServiceLogHelper

		''' <summary>
		''' Default, empty constructor
		''' </summary>
		Public Sub New()
			' default constructor only
		End Sub

		''' <summary>
		''' Overload with helper assignment
		''' </summary>
		Public Sub New(ByVal p_helper As ServiceLogHelper)
			Me.Helper = p_helper
		End Sub

		''' <summary>
		''' See SetupTotalRecordsToProcess
		''' </summary>
		Public Sub UpdateTotalRecordsToProcess(ByVal newTotal As Integer)
			' Every member of the wrapper does nothing, or returns a default, when Helper is
			' Nothing.
			If Me.Helper Is Nothing Then Exit Sub
			Helper.UpdateTotalRecordsToProcess(newTotal)
		End Sub

		''' <summary>
		''' Gets returns a default value to prevent crashes if the helper object is nothing
		''' </summary>
		Public Property CurrentRecord As Integer
			Get
				If Me.Helper Is Nothing Then Return 0
				Return Me.Helper.CurrentRecord
			End Get
			Set(value As Integer)
				If Me.Helper Is Nothing Then Exit Property
				Me.Helper.CurrentRecord = value
			End Set
		End Property

		''' <summary>
		''' See IncrementRecordNumber
		''' </summary>
		Public Sub IncrementRecordNumber(Optional ByVal updateForMinimal As Boolean = False)
			If Me.Helper Is Nothing Then Exit Sub
			Me.Helper.IncrementRecordNumber(updateForMinimal)
		End Sub

		''' <summary>
		''' See UpdateCurrentRecord
		''' </summary>
		Public Sub UpdateCurrentRecord(recordNumber As Integer, Optional ByVal updateForMinimal As Boolean = False)
			If Me.Helper Is Nothing Then Exit Sub
			Me.Helper.UpdateCurrentRecord(recordNumber, updateForMinimal)
		End Sub

		''' <summary>
		''' See UpdateCurrentRecord
		''' </summary>
		Public Sub UpdateCurrentRecord(Optional ByVal updateForMinimal As Boolean = False)
			If Me.Helper Is Nothing Then Exit Sub
			Me.Helper.UpdateCurrentRecord(updateForMinimal)
		End Sub

		''' <summary>
		''' Gets returns a default value to prevent crashes if the helper object is nothing
		''' </summary>
		Public Property MessagePrefix As String
			Get
				If Me.Helper Is Nothing Then Return String.Empty
				Return Me.Helper.MessagePrefix
			End Get
			Set(value As String)
				If Me.Helper Is Nothing Then Exit Property
				Me.Helper.MessagePrefix = value
			End Set
		End Property

		''' <summary>
		''' See UpdateMessage
		''' </summary>
		Public Sub UpdateMessage(ByVal additionalInformation As String, Optional ByVal minimumLevel As ServiceManagerLogging.NotificationLevel = ServiceManagerLogging.NotificationLevel.Standard)
			If Me.Helper Is Nothing Then Exit Sub
			Me.Helper.UpdateMessage(additionalInformation, minimumLevel)
		End Sub

		''' <summary>
		''' See UpdateFailureMessage
		''' </summary>
		Public Sub UpdateFailureMessage(ByVal ex As Exception, methodName As String, additionalInformation As String)
			If Me.Helper Is Nothing Then Exit Sub
			Me.Helper.UpdateFailureMessage(ex, methodName, additionalInformation)
		End Sub

		Public ReadOnly Property NotificationLevel As ServiceManagerLogging.NotificationLevel
			Get
				' None is returned without a helper, matching an uninitialized helper's level.
				If Me.Helper Is Nothing Then Return ServiceManagerLogging.NotificationLevel.None
				Return Me.Helper.NotificationLevel
			End Get
		End Property

	End Class

	''' <summary>
	''' Provides logic to interface with the ServiceLog* database and related functions for updating and managing processes via Services, 
	''' </summary>
	Partial Public Class ServiceLogHelper
		Inherits Utilities.BaseClass.DisposableBase


		Private Const m_className As String = "ServiceLogHelper."
		''' <summary>
		''' modelState object used to retrieve service identifying data
		''' </summary>
		Private m_modelState As Utilities.ModelState
		''' <summary>
		''' data transfer object containing service configuration data
		''' </summary>
		Private m_dtoConfig As DTO.Table.ServiceManagerConfiguration.DTOBasic
		''' <summary>
		''' flag indicating initialization failure
		''' </summary>
		Private m_initializeFailed As Boolean
		''' <summary>
		''' log helper object for error logging
		''' </summary>
		Private m_errorLog As ExceptionLogHelper

		''' <summary>
		''' current record number for tracking processes
		''' </summary>
		Private m_recordNumber As Integer
		''' <summary>
		''' customized prefix for log messages
		''' </summary>
		Private m_messagePrefix As String

		''' <summary>
		''' database access object
		''' </summary>
		Private m_helperDAO As IDAOManager

		Private m_schService As Schema.ServiceManagerConfiguration
		Private m_schProgress As Schema.ServiceManagerStatus

		''' <summary>
		''' commands that write the progress columns of the service record
		''' </summary>
		Private m_dCmdUpdateRecord As ServiceLogUpdateCurrentRecord
		Private m_dCmdUpdateTotal As ServiceLogUpdateTotalRecords
		Private m_dCmdUpdateMessage As ServiceLogUpdateMessage
		Private m_dCmdUpdateStatus As UpdateServiceLastReportedStatus
		Private m_dCmdUpdateLastStatusDate As UpdateServiceLastUpdatedDate

		''' <summary>
		''' initialize the Service Log database
		''' </summary>
		''' <param name="p_modelState">modelState object used to retrieve service identifying data</param>
		''' <param name="totalRecords">total number of records to be processed</param>
		''' <param name="p_resetServiceLogs">reset indicator</param>
		Public Sub New(ByVal p_modelState As Utilities.ModelState, Optional ByVal totalRecords As Integer? = Nothing, Optional ByVal p_resetServiceLogs As Boolean = True)
			' The parameterless constructor first sets its defaults. Initialize then replaces
			' them, and it logs failures instead of throwing.
			Me.New()
			Me.Initialize(p_modelState, totalRecords, p_resetServiceLogs)
		End Sub

		''' <summary>
		''' initialize the Service Log database
		''' </summary>
		Public Sub New()
			' default constructor

			m_schService = New Schema.ServiceManagerConfiguration
			m_schProgress = New Schema.ServiceManagerStatus
			m_errorLog = New ExceptionLogHelper
			m_schService = New Schema.ServiceManagerConfiguration
			m_helperDAO = DAOFactory.CreateGeneralDAOManager
			m_dtoConfig = New DTO.Table.ServiceManagerConfiguration.DTOBasic
			' Until a configuration loads, the level reads None, so UpdateCurrentRecord writes
			' nothing.
			m_dtoConfig.GUID = Guid.Empty
			m_dtoConfig.NotificationLevel = CByte(ServiceManagerLogging.NotificationLevel.None)
			' by default, we have already failed to prevent residual hangover updates if a method could not be completed
			m_initializeFailed = True
		End Sub
		''' <summary>
		''' database access object
		''' </summary>
		Private Property DAOManager As IDAOManager
			Set(value As IDAOManager)
				m_helperDAO = value
			End Set
			Get
				Return m_helperDAO
			End Get
		End Property
		''' <summary>
		''' initialize the Service Log database
		''' </summary>
		''' <param name="p_modelState">modelState object used to retrieve service identifying data</param>
		''' <param name="totalRecords">total number of records to be processed</param>
		''' <param name="p_resetServiceLogs">reset indicator</param>
		Private Sub Initialize(ByVal p_modelState As Utilities.ModelState, ByVal totalRecords As Integer?, ByVal p_resetServiceLogs As Boolean)
			' This is cleared before trying. Either overload sets it back to True on any failure,
			' and every database update then stops.
			m_initializeFailed = False ' set a default value
			Try
				m_modelState = p_modelState

				' A missing key throws here, and so does Nothing for p_modelState. Both are caught
				' below, leaving the helper logged as failed and inert.
				If Not p_modelState.HashTable.Contains("ServiceManagerProcessesName") Then
					Throw New ApplicationException("Service name not available.")
				End If

				Dim ServiceName As String = p_modelState.HashTable("ServiceManagerProcessesName").ToString
				Initialize(ServiceName, totalRecords, p_resetServiceLogs)
			Catch ex As Exception
				ManageInitializeFailed(ex)
			End Try
		End Sub

		''' <summary>
		''' initialize the Service Log database
		''' </summary>
		''' <param name="serviceName">service identifier</param>
		''' <param name="totalRecords">total number of records to be processed</param>
		''' <param name="p_resetServiceLogs">reset indicator</param>
		Private Sub Initialize(ByVal serviceName As String, ByVal totalRecords As Integer?, ByVal p_resetServiceLogs As Boolean)
			Try
				' Order matters. The configuration GUID is needed by the log reset, and the
				' commands must exist before UpdateTotalRecordsToProcess uses them.
				m_dtoConfig = Initialize_LoadDTOConfig(serviceName)

				If p_resetServiceLogs Then m_errorLog.ResetAllLogs(m_dtoConfig.GUID)
				CreateCommands()
				If totalRecords.HasValue Then UpdateTotalRecordsToProcess(totalRecords.Value)
			Catch ex As Exception
				ManageInitializeFailed(ex)
			End Try
		End Sub

		''' <summary>
		''' Lookup errors are wrapped with the original as the inner exception. Initialize then
		''' catches and logs them.
		''' </summary>
		Private Function Initialize_LoadDTOConfig(serviceName As String) As DTO.Table.ServiceManagerConfiguration.DTOBasic
			Try
				Using cmdLoadService As New GetServiceByName
					Return cmdLoadService.ForceLoadService(serviceName)
				End Using
			Catch ex As Exception
				Throw New ApplicationException("Could not find CES service record.", ex)
			End Try
		End Function

		Private Sub ManageInitializeFailed(ByVal ex As Exception)
			m_errorLog.LogException(ex, "ServiceLogHelper.Initialize")
			m_initializeFailed = True
		End Sub

		''' <summary>
		''' update total number of records
		''' </summary>
		''' <param name="newTotal">total number of records to be processed</param>
		Public Sub UpdateTotalRecordsToProcess(ByVal newTotal As Integer)
			If m_initializeFailed Then Exit Sub
			m_dCmdUpdateTotal.UpdateTotalRecords(m_dtoConfig.GUID, newTotal)
		End Sub

		''' <summary>
		''' current record number for tracking processes
		''' </summary>
		Public Property CurrentRecord As Integer
			Set(value As Integer)
				' This only stores the number. Use UpdateCurrentRecord to also write it to the
				' database.
				m_recordNumber = value
			End Set
			Get
				Return Me.m_recordNumber
			End Get
		End Property

		''' <summary>
		''' increment current record number for tracking processes
		''' </summary>
		Public Sub IncrementRecordNumber(Optional ByVal updateForMinimal As Boolean = False)
			UpdateCurrentRecord(m_recordNumber + 1, updateForMinimal)
		End Sub

		''' <summary>
		''' update a record number
		''' </summary>
		''' <param name="recordNumber">input record number</param>
		Public Sub UpdateCurrentRecord(ByVal recordNumber As Integer, Optional ByVal updateForMinimal As Boolean = False)
			' The number is stored even when the level checks below skip the database write.
			m_recordNumber = recordNumber
			UpdateCurrentRecord(updateForMinimal)
		End Sub

		''' <summary>
		''' update current record number
		''' </summary>
		Public Sub UpdateCurrentRecord(Optional ByVal updateForMinimal As Boolean = False)
			Try
				If m_initializeFailed Then Exit Sub
				If Me.NotificationLevel = ServiceManagerLogging.NotificationLevel.None Then Exit Sub

				' Prevent updates in ServiceLogCurrentProcess unless forced when the minimum level is set
				' Every record can cause minor slowdown to performance if updated solely for the purpose of logging.
				If updateForMinimal = False AndAlso Me.NotificationLevel = ServiceManagerLogging.NotificationLevel.Minimal Then Exit Sub

				m_dCmdUpdateRecord.UpdateCurrentRecord(m_dtoConfig.GUID, m_recordNumber)
			Catch ex As Exception
				m_errorLog.LogException(ex, m_className + "UpdateCurrentRecord")
				m_initializeFailed = True
			End Try
		End Sub

		''' <summary>
		''' customized prefix for log messages
		''' </summary>
		Public Property MessagePrefix As String
			Get
				Return m_messagePrefix
			End Get
			Set(value As String)
				m_messagePrefix = value
			End Set
		End Property

		''' <summary>
		''' updates a message
		''' </summary>
		''' <param name="additionalInformation">additional messages (in the event of multiple message segments this is the last one to be updated)</param>
		Public Sub UpdateMessage(ByVal additionalInformation As String, Optional ByVal minimumLevel As ServiceManagerLogging.NotificationLevel = ServiceManagerLogging.NotificationLevel.Standard)
			' This runs before the failure check, so a pause or shutdown request is honoured even
			' after initialization failed.
			Meta.Process.DbPause.CheckPauseOrShutdown()
			If m_initializeFailed Then Exit Sub
			If Me.NotificationLevel < minimumLevel Then Exit Sub

			' This insert sits outside the Try, so its exceptions reach the caller. A failure in
			' the status update below only disables later updates.
			m_errorLog.DoInsertLogMessageDirect(m_dtoConfig.GUID, "CES", m_dtoConfig.ServiceActionName, "Log Service Message", additionalInformation, String.Empty)
			Try
				m_dCmdUpdateMessage.UpdateMessage(m_dtoConfig.GUID, m_messagePrefix + additionalInformation)
			Catch ex As Exception
				m_errorLog.LogException(ex, m_className + "UpdateMessage")
				m_initializeFailed = True
			End Try
		End Sub

		''' <summary>
		''' handles error reporting in catch statements
		''' </summary>
		''' <param name="ex">exception to be written to log</param>
		''' <param name="methodName">name of method where the exception was raised</param>
		''' <param name="additionalInformation">additional messages to be stored</param>
		Public Sub UpdateFailureMessage(ByVal ex As Exception, ByVal methodName As String, ByVal additionalInformation As String)
			m_errorLog.LogException(ex, methodName)
			If Not m_modelState Is Nothing Then
				' Only the first failure adds a warning, so repeated failures leave one warning in
				' the model state.
				If ModelHelper.WarningCount(m_modelState) = 0 Then
					ModelHelper.AddWarningToModelState(m_modelState, "One or more failures has occurred during this process.  Please review the general error log for details.")
				End If
			End If
			If additionalInformation <> String.Empty Then
				' Passing None as the minimum level means the message is dropped only when the
				' configured level is below None.
				UpdateMessage(additionalInformation, ServiceManagerLogging.NotificationLevel.None)
			Else
				UpdateMessage(ex.Message, ServiceManagerLogging.NotificationLevel.None)
			End If
		End Sub

		''' <summary>
		''' create the command objects
		''' </summary>
		Private Sub CreateCommands()
			m_dCmdUpdateRecord = New ServiceLogUpdateCurrentRecord
			m_dCmdUpdateTotal = New ServiceLogUpdateTotalRecords
			m_dCmdUpdateMessage = New ServiceLogUpdateMessage
			m_dCmdUpdateStatus = New UpdateServiceLastReportedStatus
			m_dCmdUpdateLastStatusDate = New UpdateServiceLastUpdatedDate

		End Sub

		''' <summary>
		''' triggers action based on notification level
		''' </summary>
		Public Property NotificationLevel As ServiceManagerLogging.NotificationLevel
			Get
				' The level is stored as a byte in the configuration and converted back to the
				' enum on every read.
				Return CType(m_dtoConfig.NotificationLevel, ServiceManagerLogging.NotificationLevel)
			End Get
			Private Set(ByVal Value As ServiceManagerLogging.NotificationLevel)
				m_dtoConfig.NotificationLevel = CByte(Value)
			End Set
		End Property

		Protected Overrides Sub DoDispose()

			' Each disposal is attempted even if an earlier one raises. The commands are still
			' Nothing when initialization failed before CreateCommands.
			On Error Resume Next
			Call Utilities.ObjectHelper.DisposeExistingObject(m_dCmdUpdateRecord)
			m_dCmdUpdateRecord = Nothing
			Call Utilities.ObjectHelper.DisposeExistingObject(m_dCmdUpdateTotal)
			m_dCmdUpdateTotal = Nothing
			Call Utilities.ObjectHelper.DisposeExistingObject(m_dCmdUpdateMessage)
			m_dCmdUpdateMessage = Nothing
			Call Utilities.ObjectHelper.DisposeExistingObject(m_dCmdUpdateStatus)
			m_dCmdUpdateStatus = Nothing
			Call Utilities.ObjectHelper.DisposeExistingObject(m_dCmdUpdateLastStatusDate)
			m_dCmdUpdateLastStatusDate = Nothing

		End Sub

	End Class

End Namespace
