' Defines reusable, parameterized database commands that each build one DbCommand in their
' constructor and then fill DataTables or DataSets through the shared DAOHelper. The base class
' owns the command and disposes it. The GUID subclass builds a "SELECT * ... WHERE key = @guid"
' query and reuses it, rewriting only the GUID parameter before each fill. The scalar subclass
' selects a single column instead and remembers the last GUID and result it saw.
Imports Unique.CoreBase

Namespace DataLoader.Root

	Friend MustInherit Class DataCommand
		Inherits Unique.Utilities.BaseClass.DisposableBase

		Private m_base As DAOBase
		Private m_daoHelper As DAOHelper
		Private m_command As System.Data.Common.DbCommand

		''' <summary>
		''' Base and DAOHelper are assigned before InitializeDbCommand is called because the
		''' overrides read them while building the command. The overrides run before any field
		''' initializers in the derived classes.
		''' </summary>
		Public Sub New(p_daoHelper As DAOHelper, p_base As DAOBase)
			Me.Base = p_base
			Me.DAOHelper = p_daoHelper
			Command = InitializeDbCommand()
		End Sub

		Protected MustOverride Function InitializeDbCommand() As System.Data.Common.DbCommand

		Protected Property Base As DAOBase
			Get
				Return m_base
			End Get
			Private Set(value As DAOBase)
				m_base = value
			End Set
		End Property

		Protected Property DAOHelper As DAOHelper
			Get
				Return m_daoHelper
			End Get
			Private Set(value As DAOHelper)
				m_daoHelper = value
			End Set
		End Property

		Protected Property Command As System.Data.Common.DbCommand
			Get
				Return m_command
			End Get
			Private Set(value As System.Data.Common.DbCommand)
				m_command = value
			End Set
		End Property

		Friend MustOverride ReadOnly Property TableOrViewName As String

		''' <summary>
		''' The result table is named after TableOrViewName. The two flags are passed to DAOHelper
		''' unchanged.
		''' </summary>
		Friend Function FillDataTable() As System.Data.DataTable

			Return Me.DAOHelper.FillDataTable(Command, TableOrViewName, True, False)
		End Function

		Friend Sub FillDataTable(ByVal dt As System.Data.DataTable, ByVal fillSchema As Boolean)

			Me.DAOHelper.FillDataTable(dt, Command, fillSchema, False)
		End Sub

		Friend Sub FillDataSet(ByVal ds As DataSet, ByVal fillSchema As Boolean)

			Me.DAOHelper.FillDataset(ds, Command, TableOrViewName, fillSchema)
		End Sub

		''' <summary>
		''' Clearing the field after disposing makes a second dispose do nothing.
		''' </summary>
		Protected Overrides Sub DoDispose()
			If m_command IsNot Nothing Then
				m_command.Dispose()
				m_command = Nothing
			End If
		End Sub
	End Class

	Friend MustInherit Class GuidDataCommand
		Inherits DataCommand

		Public Sub New(p_daoHelper As DAOHelper, p_base As DAOBase)
			MyBase.New(p_daoHelper, p_base)
		End Sub

		Protected Overridable ReadOnly Property FnGuid() As String
			Get
				Return "GUID"
			End Get
		End Property
		''' <summary>
		''' The WHERE clause is built with Guid.Empty as a placeholder value. That placeholder is
		''' the command's only parameter, so it sits at index PosGuidParam (0). An override that
		''' adds parameters earlier must also override PosGuidParam.
		''' </summary>
		Protected Overridable Function InitializeBuilder() As DAOHelper.DAOCommandBuilder

			Dim builder = New DAOHelper.DAOCommandBuilder(Me.DAOHelper)
			builder.AddRawSQLText("SELECT * FROM ")
			builder.AddRawSQLText(TableOrViewName)
			builder.AddRawSQLText(" WHERE ")
			builder.AddSQLExpression(FnGuid, "=", Guid.Empty, DbType.Guid)
			Return builder
		End Function
		Protected Overridable ReadOnly Property PosGuidParam() As Integer
			Get
				Return 0
			End Get
		End Property


		''' <summary>
		''' This holds the same parameter object that is inside Command, so writing GuidValue
		''' changes the next query without rebuilding the command.
		''' </summary>
		Private m_paramGuid As System.Data.Common.DbParameter

		Protected Overrides Function InitializeDbCommand() As System.Data.Common.DbCommand
			Dim builder = InitializeBuilder()
			Dim cmd As System.Data.Common.DbCommand = builder.BuildDbCommand(True)
			m_paramGuid = cmd.Parameters(PosGuidParam)
			Return cmd
		End Function
		Public Property GuidValue As Guid
			Get
				Return CType(m_paramGuid.Value, Guid)
			End Get
			Set(value As Guid)
				m_paramGuid.Value = value
			End Set
		End Property

		''' <summary>
		''' The GUID is set on the shared parameter first, and only then is the table filled.
		''' Callers that share one instance see the last GUID set.
		''' </summary>
		Public Overloads Function FillDataTable(p_guidValue As Guid) As DataTable

			GuidValue = p_guidValue

			Return FillDataTable()
		End Function

		Friend Overloads Sub FillDataSet(ByVal ds As DataSet, ByVal fillSchema As Boolean, ByVal p_guidValue As Guid)

			GuidValue = p_guidValue

			FillDataSet(ds, fillSchema)
		End Sub

	End Class

	Friend MustInherit Class ScalarSearchGuidDataCommand
		Inherits GuidDataCommand

		Public Sub New(p_daoHelper As DAOHelper, p_base As DAOBase)
			MyBase.New(p_daoHelper, p_base)
		End Sub

		Protected MustOverride ReadOnly Property FnReturnValue() As String

		''' <summary>
		''' This builder selects only FnReturnValue in place of every column, but it keeps the
		''' single GUID parameter at the same position, so GuidValue still works.
		''' </summary>
		Protected Overrides Function InitializeBuilder() As DAOHelper.DAOCommandBuilder
			Dim Sw As New Common.Schema.Switch
			Dim builder = New DAOHelper.DAOCommandBuilder(Me.DAOHelper)
			builder.AddRawSQLText("SELECT ")
			builder.AddRawSQLText(FnReturnValue)
			builder.AddRawSQLText(" FROM ")
			builder.AddRawSQLText(TableOrViewName)
			builder.AddRawSQLText(" WHERE ")
			builder.AddSQLExpression(FnGuid, "=", Guid.Empty, DbType.Guid)
			Return builder
		End Function

		Private m_lastGuidValue As Guid
		Private m_lastResult As Object

		''' <summary>
		''' The result is cached for one GUID only. Calling with the same GUID again returns the
		''' stored object without querying. Both fields start at their defaults, so a first call
		''' with Guid.Empty returns Nothing without executing the command.
		''' </summary>
		Protected Function ExecuteScalarByGuid(p_guidValue As Guid) As Object
			If m_lastGuidValue = p_guidValue Then
				Return m_lastResult
			End If

			GuidValue = p_guidValue
			' The GUID and result are stored only after ExecuteScalar succeeds. If it throws, the
			' previous cache entry stays in place.
			Dim result = Me.DAOHelper.DB.ExecuteScalar(Command)
			m_lastResult = result
			m_lastGuidValue = p_guidValue
			Return result
		End Function
	End Class

End Namespace
