' Inserts one billed-assignment row per call, taking the assignment name and install date from a
' directory-line reader and giving the row a fresh GUID that is returned to the caller.
' ConfigureBuilder declares the insert fields and records where three of them sit in the parameter
' list; AddMatchingAssignment later writes values into those slots and executes.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Schema

Namespace Helpers.DAOCore.Repair.Billing.ConvertToCallNumber

	''' <summary>
	''' Creates a call number assignment from a matching assignment.
	''' </summary>
	Class CmdCreateCallNumberAssnFromMatchingAssn
		Inherits DAODataCommand.BaseInsertCommand(Of Schema.BilledAssignment)

		Public Sub New()
			MyBase.New()
			InitProperties()
		End Sub

		Public Sub New(ByVal e As DAODataCommand.ArgsBaseDataCommand)
			MyBase.New(e)
			InitProperties()
		End Sub

		Public Sub New(ByVal p_daoHelper As Unique.CoreBase.Root.DAOCore.IDAOManager)
			MyBase.New(p_daoHelper)
			InitProperties()
		End Sub

		Public Sub New(ByVal p_cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
			MyBase.New(p_cnx)
			InitProperties()
		End Sub

		''' <summary>
		''' Every constructor ends here, so the command is built before any AddMatchingAssignment
		''' call.
		''' </summary>
		Private Sub InitProperties()
			InitCommand()
		End Sub

		Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As IInsertCommandBuilder)

			' Item_GUID
			m_posGuid = sqlBuilder.AddField(Sch.Fn(Schema.BilledAssignment.Fields.GUID), Guid.Empty, DbType.Guid)

			' Item_Number_or_Name
			m_posAssnName = sqlBuilder.AddField(Sch.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name), String.Empty, DbType.String)

			' Item_Type
			sqlBuilder.AddField(Sch.Fn(Schema.BilledAssignment.Fields.Item_Type), CByte(12), DbType.Byte)

			' Install_Date
			m_posInstallDate = sqlBuilder.AddField(Sch.Fn(Schema.BilledAssignment.Fields.Install_Date), DateTime.Now, DbType.Date)

		End Sub

		''' <summary>
		''' These parameter slots come from AddField; Item_Type has no slot, so every inserted row
		''' keeps the constant set in ConfigureBuilder.
		''' </summary>
		Private m_posGuid As Integer
		Private m_posAssnName As Integer
		Private m_posInstallDate As Integer

		Public Function AddMatchingAssignment(readDirectory As BillInfoByDirectoryLineReader) As Guid
			Dim newGuid As Guid = Guid.NewGuid()

			' Each call makes a new GUID, so repeated calls with the same reader insert separate
			' rows with distinct GUIDs.
			m_dbCommand.Parameters(m_posGuid).Value = newGuid
			m_dbCommand.Parameters(m_posAssnName).Value = readDirectory.AssignmentName
			m_dbCommand.Parameters(m_posInstallDate).Value = readDirectory.InstallDate

			DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)

			Return newGuid

		End Function

	End Class
End Namespace
