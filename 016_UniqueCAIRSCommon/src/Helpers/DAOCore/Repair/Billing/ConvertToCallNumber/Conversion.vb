' Converts old billing rows, read first by directory line and then by cell phone, into call-number
' billed assignments with account management periods. RunRepair passes each reader to
' RunRepair_DoRepair. That method opens one transactional connection shared by the lookup and
' create commands. Rows are handled in reader order: the assignment and its accounts are loaded or
' created when the assignment name changes, then any uncovered part of the row's billing range is
' added as new account records.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities.BaseClass.Progress
Imports Unique.DTO.Table

Namespace Helpers.DAOCore.Repair.Billing.ConvertToCallNumber

	Public Class Conversion
		Implements Base.IDatabaseRepair

#Region "Initialization"

		''' <summary>
		''' Initializes a new instance of the <see cref="Conversion"/> class.
		''' </summary>
		Public Sub New(p_daoManager As IDAOManager)
			Me.m_daoManager = p_daoManager
		End Sub

		''' <summary>
		''' Initializes a new instance of the <see cref="Conversion"/> class.
		''' </summary>
		Public Sub New()
			Me.m_daoManager = DAOFactory.CreateGeneralDAOManager(Nothing)
		End Sub

#End Region

#Region "Data elements"

		Private m_daoManager As IDAOManager

		Private ReadOnly Property DAOManager() As IDAOManager
			Get
				Return m_daoManager
			End Get
		End Property

#End Region

#Region "Public methods"

		''' <summary>
		''' Runs the repair.
		''' </summary>
		Public Sub RunRepair(p_modelState As Utilities.ModelState, p_progress As Utilities.BaseClass.Progress.IProgressMessage) Implements Base.IDatabaseRepair.RunRepair
			RunRepair(p_progress)
		End Sub

		''' <summary>
		''' Runs the repair.
		''' </summary>
		Public Sub RunRepair(p_progress As IProgressMessage)
			p_progress.UpdateProgressMessage("Converting to Billing Account Management by Call Number.")
			' Both readers are requested with the directory line charge type, and both go through
			' the same repair routine.
			Using cmdDirectory As New CmdGetOldBillingByDirectoryLine(Me.DAOManager)
				Using reader As BillInfoByDirectoryLineReader = cmdDirectory.ExecuteReader(DTO.Table.BilledAssignmentAccounts.ChargeType.DirectoryLineCharge)
					RunRepair_DoRepair(p_progress, reader)
				End Using
			End Using
			Using cmdCellPhone As New CmdGetOldCallBillingByCellPhone(Me.DAOManager)
				Using reader As BillInfoByDirectoryLineReader = cmdCellPhone.ExecuteReader(DTO.Table.BilledAssignmentAccounts.ChargeType.DirectoryLineCharge)
					RunRepair_DoRepair(p_progress, reader)
				End Using
			End Using
			p_progress.UpdateProgressMessage("Completed conversion to Billing Account Management by Call Number.")
		End Sub

		Private Sub RunRepair_DoRepair(p_progress As IProgressMessage, readDirectory As BillInfoByDirectoryLineReader)

			' Caches the last assignment name, so consecutive rows for one assignment share a
			' single GUID lookup and account load. A repeated name that is not adjacent triggers a
			' fresh lookup.
			Dim oldAssignmentName As String = String.Empty
			Dim assignmentGuid As Guid = Guid.Empty

			Using cnx As IConnectionManager = Me.DAOManager.CreateConnectionManager(ConnectionInitializationBehavior.BeginTransaction)

				Using cmdLoadGuid As New Helpers.DAOCore.Billing.LoadBilledAssignmentGuid(cnx)

					Using cmdMakeAssignment As New CmdCreateCallNumberAssnFromMatchingAssn(cnx)

						Using cmdLoadAcct As New Helpers.DAOCore.Billing.LoadAccountManagementForAssignment(cnx)

							Using cmdMakeAcct As New Helpers.DAOCore.Billing.CreateAccountManagementRecord(cnx)

								Dim acctMgmt As Helpers.DAOCore.Billing.AccountManagementData = Nothing

								Do While readDirectory.Read

									If Not readDirectory.AssignmentName = oldAssignmentName Then
										oldAssignmentName = readDirectory.AssignmentName
										assignmentGuid = cmdLoadGuid.LoadGuid(oldAssignmentName, DTO.Table.BilledAssignment.ItemType.CallNumber)
										' No call-number assignment with this name exists yet, so
										' one is created from the reader's current row and its new
										' GUID is used.
										If assignmentGuid = Guid.Empty Then
											assignmentGuid = cmdMakeAssignment.AddMatchingAssignment(readDirectory)
										End If

										'if there are no accounts tied to the call number, create one to match all previous billing
										acctMgmt = cmdLoadAcct.LoadAccounts(assignmentGuid)
									End If

									' Returns only the parts of the row's billing range that no
									' existing account period covers; an empty list means there is
									' nothing to add.
									Dim assignments As List(Of Helpers.DAOCore.Billing.BillingRange) = _
									  acctMgmt.BuildMissingAccountPeriods(readDirectory.StartBillingDate, readDirectory.EndBillingDate, DTO.Table.BilledAssignmentAccounts.ChargeType.DirectoryLineCharge)
									If assignments.Count > 0 Then
										cmdMakeAcct.AddMultipleRecords(assignmentGuid, DTO.Table.BilledAssignmentAccounts.ChargeType.DirectoryLineCharge, readDirectory.AcctSiteGuid, readDirectory.SubscriberGuid, readDirectory.OrgGuid, readDirectory.BillingAccountGuid, assignments)
										' Reloads the accounts after inserting, so the next row
										' for this assignment sees the new periods and does not
										' add them again.
										acctMgmt = cmdLoadAcct.LoadAccounts(assignmentGuid)
									End If

									' The counter is not reset between the two readers, so it
									' keeps counting across both; a message goes out every 100
									' rows.
									p_progress.CurrentRecord += 1
									If p_progress.CurrentRecord Mod 100 = 0 Then p_progress.UpdateStandardMessage("Converting to Billing Account Management by Call Number")

								Loop
							End Using
						End Using
					End Using
				End Using
			End Using

		End Sub

#End Region

	End Class

End Namespace
