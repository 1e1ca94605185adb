Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Helpers.Table

Namespace Helpers.DAOCore.Billing
    Public Class LoadBillingAccountByGuid
        Inherits Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Schema.BillingAccount)

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(ByVal e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(ByVal p_daoHelper As Root.DAOCore.IDAOManager)
            MyBase.New(p_daoHelper)
        End Sub

        Public Sub New(ByVal p_cnx As Root.DAOCore.IConnectionManager)
            MyBase.New(p_cnx)
        End Sub

        ''' <summary>
        ''' Parameter 0 is set directly and the GUID is also passed to LoadTable.
        ''' </summary>
        Public Function LoadBillingAccount(accountGuid As Guid) As Table.Billing.Account.FieldValueClass
            m_dbCommand.Parameters(0).Value = accountGuid
            Dim dt As DataTable = MyBase.LoadTable(accountGuid)

            Dim objLocalHelper As New Table.Billing.Account(dt)
            ' Unlike LoadBilledAssignment.LoadRecord, the result of SetCurrentRowToFirstRow is not
            ' checked; Values is returned either way.
            objLocalHelper.SetCurrentRowToFirstRow(True)

            Return objLocalHelper.Values
        End Function
    End Class

    Public Class AccountTypeLoader
        Inherits Root.DAOCore.DAODataCommand.ScalarLoaderByGUID(Of Schema.BillingAccount)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Function LoadAccountType(accountGuid As Guid) As Schema.BillingAccount.Account_Type
            Dim o As Object = MyBase.ExecuteScalar(accountGuid)
            ' The column is read as a byte and cast to the enum; CByte throws on DBNull or on a
            ' value over 255.
            Return CType(CByte(o), Schema.BillingAccount.Account_Type)
        End Function

        ''' <summary>
        ''' This single column is what ExecuteScalar returns.
        ''' </summary>
        Protected Overrides Function SelectClauseFieldList() As String
            Return Sch.Fn(Schema.BillingAccount.Fields.Account_Type)
        End Function
    End Class

    Public Class AccountNumberLoader
        Inherits Root.DAOCore.DAODataCommand.ScalarLoaderByGUID(Of Schema.BillingAccount)

        Public Sub New()
        End Sub

        Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Function LoadAccountNumber(accountGuid As Guid) As String
            Dim o As Object = MyBase.ExecuteScalar(accountGuid)
            ' CStr throws InvalidCastException if the column holds DBNull.
            Return CStr(o)
        End Function

        Protected Overrides Function SelectClauseFieldList() As String
            Return Sch.Fn(Schema.BillingAccount.Fields.Account_Number)
        End Function
    End Class

End Namespace

Namespace Helpers.Table.Billing
	''' <summary>
	''' Typed wrapper over rows of the BillingAccount table, in the pattern of the other table
	''' helpers: column ordinals are resolved once per table and rows are read through
	''' FieldValueClass.
	''' </summary>
	Partial Public Class Account : Inherits TableHelperBase(Of Unique.CAIRS.Common.Schema.BillingAccount)
		Private m_pos As FieldPositionClass
		Private m_values As FieldValueClass

		Sub New(ByVal p_drData As DataRow)
			Me.New(p_drData, p_drData.Table)
		End Sub

		Sub New(ByVal p_dtData As DataTable)
			MyBase.New(p_dtData)
		End Sub

		Sub New(ByVal p_ds As DataSet)
			MyBase.New(p_ds)
		End Sub

		Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
			Me.New(p_dtData)
			Me.CurrentRow = p_drData
		End Sub

		Sub New()
			MyBase.New()
		End Sub

		Protected Overrides Sub AfterTableInitialized()
			m_pos = New FieldPositionClass(Me)
		End Sub

		Public Overrides Property CurrentRow() As DataRow
			Get
				Return MyBase.CurrentRow
			End Get
			Set(value As DataRow)
				MyBase.CurrentRow = value
				If value Is Nothing Then
					m_values = Nothing
				Else
					m_values = New FieldValueClass(m_pos, value)
				End If
			End Set
		End Property

		Public ReadOnly Property Values() As FieldValueClass
			Get
				Return m_values
			End Get
		End Property

		Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
			Return New FieldValueClass(m_pos, p_drData)
		End Function

		Partial Public Class FieldPositionClass : Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of Account)
			Private m_posGUID As Integer
			Private m_posAccountNumber As Integer
			Private m_posAccountType As Integer
			Private m_posOneTimeCharges As Integer
			Private m_posRecurringCharges As Integer
			Private m_posCallCharges As Integer
			Private m_posMissionFunded As Integer

			Friend Sub New(ByVal p_parent As Account)
				MyBase.New(p_parent)
				SetPositionValues()
			End Sub

			Private Sub SetPositionValues()
				If Parent.Table Is Nothing Then Return

				m_posGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.GUID, False))
				m_posAccountNumber = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Account_Number, False))
				m_posAccountType = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Account_Type, False))
				m_posOneTimeCharges = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Allow_One_Time_Charges, False))
				m_posRecurringCharges = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Allow_Recurring_Charges, False))
				m_posCallCharges = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Allow_Call_Charges, False))
				m_posMissionFunded = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingAccount.Fields.Mission_Funded, False))
			End Sub

			Public ReadOnly Property PosGUID() As Integer
				Get
					Return m_posGUID
				End Get
			End Property
			Public ReadOnly Property PosAccountNumber() As Integer
				Get
					Return m_posAccountNumber
				End Get
			End Property
			Public ReadOnly Property PosAccountType() As Integer
				Get
					Return m_posAccountType
				End Get
			End Property
			Public ReadOnly Property PosOneTimeCharges() As Integer
				Get
					Return m_posOneTimeCharges
				End Get
			End Property
			Public ReadOnly Property PosRecurringCharges() As Integer
				Get
					Return m_posRecurringCharges
				End Get
			End Property
			Public ReadOnly Property PosCallCharges() As Integer
				Get
					Return m_posCallCharges
				End Get
			End Property
			Public ReadOnly Property PosMissionFunded() As Integer
				Get
					Return m_posMissionFunded
				End Get
			End Property
		End Class

		Partial Public Class FieldValueClass
			Private m_drCurrent As DataRow
			Private m_pos As FieldPositionClass

			Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
				m_pos = p_pos
				m_drCurrent = p_drCurrent
			End Sub

			Public Property GUID() As Guid
				Get
					Return CType(m_drCurrent(m_pos.PosGUID), Guid)
				End Get
				Set(value As Guid)
					m_drCurrent(m_pos.PosGUID) = value
				End Set
			End Property

			''' <summary>
			''' Null reads as String.Empty.
			''' </summary>
			Public Property AccountNumber() As String
				Get
					If m_drCurrent.IsNull(m_pos.PosAccountNumber) Then Return String.Empty
					Return m_drCurrent(m_pos.PosAccountNumber).ToString
				End Get
				Set(value As String)
					m_drCurrent(m_pos.PosAccountNumber) = value
				End Set
			End Property

			''' <summary>
			''' Stored as a Byte.
			''' </summary>
			Public Property AccountType() As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type
				Get
					Return CType(CByte(m_drCurrent(m_pos.PosAccountType)), Unique.CAIRS.Common.Schema.BillingAccount.Account_Type)
				End Get
				Set(value As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type)
					m_drCurrent(m_pos.PosAccountType) = CByte(value)
				End Set
			End Property

			''' <summary>
			''' Allow_One_Time_Charges; null reads as False.
			''' </summary>
			Public Property OneTimeCharges() As Boolean
				Get
					Return ReadFlag(m_pos.PosOneTimeCharges)
				End Get
				Set(value As Boolean)
					m_drCurrent(m_pos.PosOneTimeCharges) = value
				End Set
			End Property

			''' <summary>
			''' Allow_Recurring_Charges; null reads as False.
			''' </summary>
			Public Property RecurringCharges() As Boolean
				Get
					Return ReadFlag(m_pos.PosRecurringCharges)
				End Get
				Set(value As Boolean)
					m_drCurrent(m_pos.PosRecurringCharges) = value
				End Set
			End Property

			''' <summary>
			''' Allow_Call_Charges; null reads as False.
			''' </summary>
			Public Property CallCharges() As Boolean
				Get
					Return ReadFlag(m_pos.PosCallCharges)
				End Get
				Set(value As Boolean)
					m_drCurrent(m_pos.PosCallCharges) = value
				End Set
			End Property

			''' <summary>
			''' Mission_Funded; null reads as False.
			''' </summary>
			Public Property MissionFunded() As Boolean
				Get
					Return ReadFlag(m_pos.PosMissionFunded)
				End Get
				Set(value As Boolean)
					m_drCurrent(m_pos.PosMissionFunded) = value
				End Set
			End Property

			Private Function ReadFlag(ByVal pos As Integer) As Boolean
				If m_drCurrent.IsNull(pos) Then Return False
				Return CBool(m_drCurrent(pos))
			End Function
		End Class
	End Class
End Namespace
