' Writes call records from a data reader to a tab-delimited export and adds a derived Type of
' Service column after the call type column. Before the file is generated, two inner commands load
' whether the bill's account is mission funded and a map from each call type to its type of
' service name and mission-funded flag. For each row, that map supplies the virtual column and
' decides whether net plan cost and surcharge count toward totals.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.UI.Root.Export.TabText
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Root.DAOCore

Friend Class TabDelimitedCallRecordExport
	Inherits TabExportFromReader

#Region "Properties"

	Private ReadOnly Property FnTypeOfService As String
		Get
			Return "Type of Service"
		End Get
	End Property

	Private Property BilledHistoryGuid As Guid
	Private Property IsAccountMissionFunded As Boolean
	Private Property SchCalls As Common.Schema.View.CallRecordList
	''' <summary>
	''' Keyed by call type text and Nothing until BeforeGenerateFile loads it;
	''' ShouldIncludeCurrentCost and GetVirtualFieldValue both read it, so they depend on that call
	''' having run.
	''' </summary>
	Private Property DictCallTypeWithTypeOfService As Dictionary(Of String, LoadCallTypeTypeOfServiceInfo.TypeOfServiceInfo)
	Private Property CallTypeFieldInfo As FieldReaderInfo

#End Region

#Region "Constructor"

	Public Sub New(p_reader As DbDataReader, p_billedHistoryGuid As Guid)
		MyBase.New(p_reader)

		Me.BilledHistoryGuid = p_billedHistoryGuid
		Me.SchCalls = New Common.Schema.View.CallRecordList
	End Sub

#End Region

#Region "Methods"

	''' <summary>
	''' Each time the call type column is registered, the virtual Type of Service field is appended
	''' to LstFields after the base handling, so it is placed after the call type.
	''' </summary>
	Protected Overrides Sub AfterFieldAdded(fieldInfo As FieldReaderInfo)
		MyBase.AfterFieldAdded(fieldInfo)

		If fieldInfo.FieldName = Me.SchCalls.Fn(Common.Schema.View.CallRecordList.Fields.Call_Type) Then
			Me.LstFields.Add(FieldReaderInfo.NewVirtualField(Me.FnTypeOfService))
		End If
	End Sub


	''' <summary>
	''' Both lookups run once here rather than once per row, and the loop keeps the first field
	''' named like the call type so that per-row reads do not search the list again.
	''' </summary>
	Protected Overrides Sub BeforeGenerateFile()
		MyBase.BeforeGenerateFile()

		Using cmd As New LoadIsBillMissionFunded
			Me.IsAccountMissionFunded = cmd.LoadMissionFundedForBill(Me.BilledHistoryGuid)
		End Using

		Using cmd As New LoadCallTypeTypeOfServiceInfo
			Me.DictCallTypeWithTypeOfService = cmd.LoadData()
		End Using

		For Each fieldInfo In Me.LstFields
			If fieldInfo.FieldName = Me.SchCalls.Fn(Common.Schema.View.CallRecordList.Fields.Call_Type) Then
				Me.CallTypeFieldInfo = fieldInfo
				Exit For
			End If
		Next
	End Sub

	''' <summary>
	''' Only the net plan cost and net surcharge fields are filtered; every other field, and these
	''' two when ShouldIncludeCurrentCost is True, goes to the base totalling.
	''' </summary>
	Protected Overrides Sub IncrementTotalIfNeeded(exportData As Object, fieldInfo As FieldReaderInfo)
		Select Case fieldInfo.FieldName
			Case Me.SchCalls.Fn(Common.Schema.View.CallRecordList.Fields.NetAccountPlanCost), Me.SchCalls.Fn(Common.Schema.View.CallRecordList.Fields.NetAccountSurcharge)
				If Not ShouldIncludeCurrentCost() Then
					Return
				End If
		End Select

		MyBase.IncrementTotalIfNeeded(exportData, fieldInfo)
	End Sub

	Private Function GetCurrentCallType() As String
		Dim callType = String.Empty

		If Me.CallTypeFieldInfo IsNot Nothing Then
			callType = Me.GetCurrentFieldValue(Me.CallTypeFieldInfo).ToString()
		End If

		Return callType
	End Function

	''' <summary>
	''' Example: on a mission-funded account, a call whose type maps to a type of service with
	''' MissionFunded True returns False, so its costs are skipped; an unmapped call type, or any
	''' call on an account that is not mission funded, returns True.
	''' </summary>
	Private Function ShouldIncludeCurrentCost() As Boolean
		If Not Me.IsAccountMissionFunded Then
			Return True
		End If

		Dim strCallType = Me.GetCurrentCallType()
		Dim typeOfServiceInfo As LoadCallTypeTypeOfServiceInfo.TypeOfServiceInfo = Nothing
		If Me.DictCallTypeWithTypeOfService.TryGetValue(strCallType, typeOfServiceInfo) Then
			If typeOfServiceInfo.MissionFunded Then
				Return False
			End If
		End If

		Return True
	End Function

	''' <summary>
	''' Answers only the Type of Service field, taking the name mapped from the current row's call
	''' type, or String.Empty when that call type is not mapped.
	''' </summary>
	Protected Overrides Function GetVirtualFieldValue(fieldInfo As FieldReaderInfo) As Object
		If fieldInfo.FieldName = Me.FnTypeOfService Then
			Dim strCallType = Me.GetCurrentCallType()
			Dim typeOfServiceInfo As LoadCallTypeTypeOfServiceInfo.TypeOfServiceInfo = Nothing
			If Me.DictCallTypeWithTypeOfService.TryGetValue(strCallType, typeOfServiceInfo) Then
				Return typeOfServiceInfo.TypeOfService
			Else
				Return String.Empty
			End If
		Else
			Return MyBase.GetVirtualFieldValue(fieldInfo)
		End If
	End Function

#End Region

#Region "Inner Classes"

	''' <summary>
	''' Loads every call type with its type of service name and mission-funded flag by joining the
	''' call type table to the type of service table on the call type's TypeofService GUID.
	''' </summary>
	Private Class LoadCallTypeTypeOfServiceInfo
		Inherits BaseCommand

#Region "Properties"

		Private Property SchCallType As Common.Schema.UCE_CallTypes
		Private Property SchTypeOfService As Common.Schema.TypeOfService

#End Region

#Region "Constructor"

		''' <summary>
		''' The schemas are assigned before InitCommand because ConfigureBuilder reads them.
		''' </summary>
		Public Sub New()
			Me.SchCallType = New Common.Schema.UCE_CallTypes
			Me.SchTypeOfService = New Common.Schema.TypeOfService

			Me.InitCommand()
		End Sub

#End Region

#Region "Methods"

		Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
			sqlBuilder.AddSelectClause()
			sqlBuilder.AddRawSQLText(Me.SchCallType.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type))
			sqlBuilder.AddCommaToSQLText()
			sqlBuilder.AddRawSQLText(Me.SchTypeOfService.Fn(Common.Schema.TypeOfService.Fields.Type_of_Service_Name))
			sqlBuilder.AddCommaToSQLText()
			sqlBuilder.AddRawSQLText(Me.SchTypeOfService.Fn(Common.Schema.TypeOfService.Fields.Mission_Funded))

			sqlBuilder.AddFromClause()
			sqlBuilder.AddInnerJoin(Me.SchCallType.TableName(),
									Me.SchCallType.Fn(Common.Schema.UCE_CallTypes.Fields.TypeofService),
									Me.SchTypeOfService.TableName(),
									Me.SchTypeOfService.Fn(Common.Schema.TypeOfService.Fields.GUID))
		End Sub

		''' <summary>
		''' Ordinals are resolved once before reading; when a call type occurs in more than one row
		''' the last row wins, and a query with no rows gives an empty dictionary.
		''' </summary>
		Friend Function LoadData() As Dictionary(Of String, TypeOfServiceInfo)
			Dim results As New Dictionary(Of String, TypeOfServiceInfo)

			Using dr = Me.DAOManager.ExecutionManager.ExecuteReader(Me.m_dbCommand)
				If dr.HasRows Then
					Dim ordCallType = dr.GetOrdinal(Me.SchCallType.Fn(Common.Schema.UCE_CallTypes.Fields.Call_Type))
					Dim ordTypeOfService = dr.GetOrdinal(Me.SchTypeOfService.Fn(Common.Schema.TypeOfService.Fields.Type_of_Service_Name))
					Dim ordMissionFunded = dr.GetOrdinal(Me.SchTypeOfService.Fn(Common.Schema.TypeOfService.Fields.Mission_Funded))

					While dr.Read
						Dim callType = dr.GetString(ordCallType)
						Dim typeOfServiceInfo = New TypeOfServiceInfo With {
							.TypeOfService = dr.GetString(ordTypeOfService),
							.MissionFunded = dr.GetBoolean(ordMissionFunded)
						}

						results(callType) = typeOfServiceInfo
					End While
				End If
			End Using

			Return results
		End Function

#End Region

#Region "Inner Classes"

		Friend Class TypeOfServiceInfo
			Public TypeOfService As String
			Public MissionFunded As Boolean
		End Class

#End Region
	End Class

	Private Class LoadIsBillMissionFunded
		Inherits BaseCommand

#Region "Member Variables"

		Private posBilledHistoryGuid As Integer

#End Region

#Region "Properties"

		Private Property SchBilledHistory As Common.Schema.BilledHistory
		Private Property SchAccount As Common.Schema.BillingAccount

#End Region

#Region "Constructor"

		Public Sub New()
			Me.SchBilledHistory = New Common.Schema.BilledHistory
			Me.SchAccount = New Common.Schema.BillingAccount

			Me.InitCommand()
		End Sub

#End Region

#Region "Methods"

		Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
			sqlBuilder.AddSelectClause()
			sqlBuilder.AddRawSQLText(Me.SchAccount.Fn(Common.Schema.BillingAccount.Fields.Mission_Funded))

			sqlBuilder.AddFromClause()
			sqlBuilder.AddInnerJoin(Me.SchBilledHistory.TableName(),
									Me.SchBilledHistory.Fn(Common.Schema.BilledHistory.Fields.BillingAccountGUID),
									Me.SchAccount.TableName(),
									Me.SchAccount.Fn(Common.Schema.BillingAccount.Fields.GUID))

			sqlBuilder.AddWhereClause()
			' The parameter is added with a placeholder and its index is kept, so
			' LoadMissionFundedForBill can set the real bill GUID on the prepared command before
			' each run.
			Me.posBilledHistoryGuid = sqlBuilder.AddSQLExpression(Me.SchBilledHistory.Fn(Common.Schema.BilledHistory.Fields.GUID, True),
																  "=",
																  Guid.Empty,
																  Data.DbType.Guid).Value
		End Sub

		Public Function LoadMissionFundedForBill(billedHistoryGuid As Guid) As Boolean
			Me.m_dbCommand.Parameters(posBilledHistoryGuid).Value = billedHistoryGuid
			' The scalar is converted with False passed as the fallback to TryBoolean.
			Return Utilities.ConvHelper.TryBoolean(Me.DAOManager.ExecutionManager.ExecuteScalar(Me.m_dbCommand), False)
		End Function

#End Region
	End Class

#End Region
End Class
