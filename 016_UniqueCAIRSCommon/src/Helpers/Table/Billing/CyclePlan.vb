' Gives typed, column-by-ordinal access to rows of a table described by the BillingCyclePlan
' schema, in the same shape as the BilledAssignment Item helper. The table is set through the base
' class, AfterTableInitialized resolves the column ordinals once into a FieldPositionClass, and
' each FieldValueClass reads and writes its DataRow through those ordinals. No getter here checks
' for DBNull. The value view also builds display strings from the sequence, the period dates and
' the account type.
Imports System.Data

Namespace Helpers.Table.Billing
	Partial Public Class CyclePlan : Inherits TableHelperBase(Of Unique.CAIRS.Common.Schema.BillingCyclePlan)
		''' <summary>
		''' Shared ordinal cache, Nothing until AfterTableInitialized runs; views built before then
		''' fail on first field access.
		''' </summary>
		Private m_pos As FieldPositionClass
		Private m_values As FieldValueClass
	
		''' <summary>
		''' Reads p_drData.Table first, so a Nothing row raises NullReferenceException before any
		''' base setup.
		''' </summary>
		Sub New(ByVal p_drData As DataRow)
			Me.New(p_drData, p_drData.Table)
		End Sub

		Sub New(ByVal p_dtData As DataTable)
			MyBase.New(p_dtData)
		End Sub

		Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

		''' <summary>
		''' The table is set up before CurrentRow so that the setter's FieldValueClass is built with
		''' the positions for that table.
		''' </summary>
		Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
			Me.New(p_dtData)
			Me.CurrentRow = p_drData
		End Sub

		Sub New(ByVal p_sch As Unique.CAIRS.Common.Schema.BillingCyclePlan, ByVal p_dtData As DataTable)
			MyBase.New(p_sch, p_dtData)

		End Sub

        Sub New()
            MyBase.New()
        End Sub

        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

        ''' <summary>
        ''' Assigning a row rebuilds Values over it, and assigning Nothing leaves Values as Nothing.
        ''' </summary>
        Public Overrides Property CurrentRow() As DataRow
			Get
				Return MyBase.CurrentRow
			End Get
			Set (value As DataRow)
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

		''' <summary>
		''' One live view per row in Table.Rows order; deleted rows are included and throw when
		''' their fields are read.
		''' </summary>
		Public Function GetAllRowValues() As System.Collections.Generic.List(Of FieldValueClass)
			Dim l_lstValues As New System.Collections.Generic.List(Of FieldValueClass)
            For Each drCurrent As DataRow In Me.Table.Rows
                l_lstValues.Add(GetRowValues(drCurrent))
            Next
            Return l_lstValues
		End Function


		Partial Public Class FieldPositionClass : Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of CyclePlan)
			Private m_posAccountType As Integer
			Private m_posBillingDate As Integer
			Private m_posDueDate As Integer
			Private m_posFromDate As Integer
			Private m_posGUID As Integer
			Private m_posSequence As Integer
			Private m_posToDate As Integer

			Friend Sub New(ByVal p_parent As CyclePlan)

				MyBase.new(p_parent)
				SetPositionValues()

			End Sub

			Private Sub SetPositionValues()

				' With no table, all seven positions stay 0 and every property would address the
				' first column.
				If Parent.Table Is Nothing Then Return

				m_posGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.GUID, False))
				m_posSequence = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.Sequence, False))
				m_posFromDate = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.From_Date, False))
				m_posToDate = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.To_Date, False))
				m_posBillingDate = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.Billing_Date, False))
				m_posDueDate = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.Due_Date, False))
				m_posAccountType = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.BillingCyclePlan.Fields.Account_Type, False))

			End Sub

			Public ReadOnly Property PosGUID() As Integer
				Get
					Return m_posGUID
				End Get
			End Property
			Public ReadOnly Property PosSequence() As Integer
				Get
					Return m_posSequence
				End Get
			End Property
			Public ReadOnly Property PosFromDate() As Integer
				Get
					Return m_posFromDate
				End Get
			End Property
			Public ReadOnly Property PosToDate() As Integer
				Get
					Return m_posToDate
				End Get
			End Property
			Public ReadOnly Property PosBillingDate() As Integer
				Get
					Return m_posBillingDate
				End Get
			End Property
			Public ReadOnly Property PosDueDate() As Integer
				Get
					Return m_posDueDate
				End Get
			End Property
			Public ReadOnly Property PosAccountType() As Integer
				Get
					Return m_posAccountType
				End Get
			End Property
		End Class

		Partial Public Class FieldValueClass
			Private m_drCurrent As DataRow
			Private m_pos As FieldPositionClass

			''' <summary>
			''' Holds the row by reference, so reads and writes act on the table's current data.
			''' </summary>
			Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
				m_pos = p_pos
				m_drCurrent = p_drCurrent
			End Sub

			Public Property GUID() As Guid
				Get
					Return CType(m_drCurrent(m_pos.PosGUID), Guid)
				End Get
				Set (value As Guid)
					m_drCurrent(m_pos.PosGUID) = value
				End Set
			End Property
			''' <summary>
			''' DirectCast needs the column to hold a boxed Byte, so a column typed Int16 or Int32
			''' throws InvalidCastException. Sequences above 255 cannot be set.
			''' </summary>
			Public Property Sequence() As Byte
				Get
					Return DirectCast(m_drCurrent(m_pos.PosSequence), Byte)
				End Get
				Set (value As Byte)
					m_drCurrent(m_pos.PosSequence) = value
				End Set
			End Property
			''' <summary>
			''' Each date property is required: DBNull or a non-Date value in its column throws
			''' InvalidCastException on read.
			''' </summary>
			Public Property FromDate() As Date
				Get
					Return DirectCast(m_drCurrent(m_pos.PosFromDate), Date)
				End Get
				Set (value As Date)
					m_drCurrent(m_pos.PosFromDate) = value
				End Set
			End Property
			Public Property ToDate() As Date
				Get
					Return DirectCast(m_drCurrent(m_pos.PosToDate), Date)
				End Get
				Set (value As Date)
					m_drCurrent(m_pos.PosToDate) = value
				End Set
			End Property
			Public Property BillingDate() As Date
				Get
					Return DirectCast(m_drCurrent(m_pos.PosBillingDate), Date)
				End Get
				Set (value As Date)
					m_drCurrent(m_pos.PosBillingDate) = value
				End Set
			End Property
			Public Property DueDate() As Date
				Get
					Return DirectCast(m_drCurrent(m_pos.PosDueDate), Date)
				End Get
				Set (value As Date)
					m_drCurrent(m_pos.PosDueDate) = value
				End Set
			End Property
			''' <summary>
			''' The setter writes CByte of the enum, so the column holds the enum's numeric value,
			''' and the getter converts that number back with CType.
			''' </summary>
			Public Property AccountType() As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type
				Get
					Return CType(m_drCurrent(m_pos.PosAccountType), Unique.CAIRS.Common.Schema.BillingAccount.Account_Type)
				End Get
				Set (value As Unique.CAIRS.Common.Schema.BillingAccount.Account_Type)
					m_drCurrent(m_pos.PosAccountType) = CByte(value)
				End Set
			End Property

            ''' <summary>
            ''' Uses the Visual Basic Format function with the current culture's month abbreviation
            ''' and no year. For example, FromDate 5 January and ToDate 4 February give "Jan 05 to
            ''' Feb 04", and a period that crosses a year end still shows no year.
            ''' </summary>
            Public Function BillingPeriod() As String
                Return Format(Me.FromDate, "MMM dd") & " to " & Format(Me.ToDate, "MMM dd")
            End Function

            ''' <summary>
            ''' For Sequence 3 with the period above, gives "3 - Jan 05 to Feb 04 (Name)", where
            ''' Name is the enum member's name, or its number if the stored value has no named
            ''' member.
            ''' </summary>
            Public Function DropDownText() As String
                Return Me.Sequence.ToString() & " - " & Me.BillingPeriod() & " (" & Me.AccountType.ToString & ")"
            End Function

        End Class
	End Class
End Namespace
