' Wraps a DataTable shaped by the SetFeaturesByButton view schema and gives typed access to its
' columns. When AfterTableInitialized runs, it builds a FieldPositionClass that caches each
' column's ordinal. Setting CurrentRow wraps that row in a FieldValueClass sharing the cache,
' exposed through Values. GetRowValues wraps any other row the same way without moving CurrentRow.
' All reads and writes go straight to the DataRow by cached ordinal, so rows must keep the column
' order of the table the positions came from.
Namespace Helpers.SetDevice
	Public Class SetFeaturesByButton
		Inherits TableHelperBase(Of Schema.View.SetFeaturesByButton)

#Region "Constructors / Destructors"
		''' <summary>
		''' Takes the table from the row itself, so the row must not be Nothing; the row then
		''' becomes CurrentRow.
		''' </summary>
		Public Sub New(ByVal p_drData As DataRow)
			Me.New(p_drData, p_drData.Table)
		End Sub

		Public Sub New(ByVal p_dtData As DataTable)
			MyBase.New(p_dtData)
		End Sub

		Public Sub New(ByVal p_ds As DataSet)
			MyBase.New(p_ds)
		End Sub

		''' <summary>
		''' CurrentRow is assigned only after the table constructor returns, so the row's
		''' FieldValueClass is built with whatever m_pos that constructor left.
		''' </summary>
		Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
			MyClass.New(p_dtData)
			CurrentRow = p_drData
		End Sub

		Public Sub New(ByVal p_sch As Schema.View.SetFeaturesByButton, ByVal p_dtData As DataTable)
			MyBase.New(p_sch, p_dtData)
		End Sub

		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' Replaces the ordinal cache each time it runs; FieldValueClass objects created earlier
		''' keep the cache they were given.
		''' </summary>
		Protected Overrides Sub AfterTableInitialized()
			m_pos = New FieldPositionClass(Me)
		End Sub

#End Region

#Region "Properties"

		Public Overrides Property CurrentRow() As DataRow
			Get
				Return MyBase.CurrentRow
			End Get
			Set(ByVal p_data As DataRow)
				' Keeps Values in step with the row: Nothing clears it, and any other row gets a
				' fresh wrapper over the current ordinal cache.
				MyBase.CurrentRow = p_data
				If (p_data Is Nothing) Then
					m_values = Nothing
				Else
					m_values = New FieldValueClass(m_pos, p_data)
				End If
			End Set
		End Property

		''' <summary>
		''' Nothing until a non-Nothing CurrentRow has been set.
		''' </summary>
		Public ReadOnly Property Values() As FieldValueClass
			Get
				Return m_values
			End Get
		End Property

		''' <summary>
		''' Wraps a row without touching CurrentRow or Values; the row is read by cached ordinal, so
		''' it must share this helper's column order.
		''' </summary>
		Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
			Return New FieldValueClass(m_pos, p_drData)
		End Function

#End Region

#Region "Data Positions"

		Public Class FieldPositionClass
			Inherits PositionBase(Of SetFeaturesByButton)

			Friend Sub New(ByVal p_parent As SetFeaturesByButton)
				MyBase.New(p_parent)
				SetPositionValues()
			End Sub

			Private Sub SetPositionValues()
				' With no table, every position stays at Integer's default of 0.
				If (Parent.Table Is Nothing) Then Return

				m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.View.SetFeaturesByButton.Fields.GUID, False))
				m_posSetGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.View.SetFeaturesByButton.Fields.SetGUID, False))
				m_posButtonNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.View.SetFeaturesByButton.Fields.Button_Number, False))
				m_posButtonType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.View.SetFeaturesByButton.Fields.Button_Type, False))
				m_posButtonChannel = GetColumnPosition(Parent.SchemaRef.Fn(Schema.View.SetFeaturesByButton.Fields.Button_Channel, False))
				m_posSwitchFeatureGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.View.SetFeaturesByButton.Fields.SwitchFeatureGUID, False))
			End Sub

			Public ReadOnly Property PosGUID() As Integer
				Get
					Return m_posGUID
				End Get
			End Property
			Public ReadOnly Property PosSetGUID() As Integer
				Get
					Return m_posSetGUID
				End Get
			End Property
			Public ReadOnly Property PosButtonNumber() As Integer
				Get
					Return m_posButtonNumber
				End Get
			End Property
			Public ReadOnly Property PosButtonType() As Integer
				Get
					Return m_posButtonType
				End Get
			End Property
			Public ReadOnly Property PosButtonChannel() As Integer
				Get
					Return m_posButtonChannel
				End Get
			End Property
			Public ReadOnly Property PosSwitchFeatureGUID() As Integer
				Get
					Return m_posSwitchFeatureGUID
				End Get
			End Property

			Private m_posGUID As Integer
			Private m_posSetGUID As Integer
			Private m_posButtonNumber As Integer
			Private m_posButtonType As Integer
			Private m_posButtonChannel As Integer
			Private m_posSwitchFeatureGUID As Integer
		End Class

#End Region

		Public Class FieldValueClass

			''' <summary>
			''' Holds the row by reference, so each setter writes directly into that DataRow.
			''' </summary>
			Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
				m_pos = p_pos
				m_drCurrent = p_drCurrent
			End Sub

			Public Property GUID() As Guid
				Get
					' The Object item is converted to Guid on return; a DBNull in this column
					' cannot convert and throws.
					Return m_drCurrent.Item(m_pos.PosGUID)
				End Get
				Set(ByVal value As Guid)
					m_drCurrent.Item(m_pos.PosGUID) = value
				End Set
			End Property

			Public Property SetGUID() As Guid
				Get
					Return m_drCurrent.Item(m_pos.PosSetGUID)
				End Get
				Set(ByVal value As Guid)
					m_drCurrent.Item(m_pos.PosSetGUID) = value
				End Set
			End Property

			Public Property ButtonNumber() As Byte
				Get
					' DirectCast needs the boxed value to be exactly a Byte; an Int32 or DBNull in
					' the column throws InvalidCastException.
					Return DirectCast(m_drCurrent.Item(m_pos.PosButtonNumber), Byte)
				End Get
				Set(ByVal value As Byte)
					m_drCurrent.Item(m_pos.PosButtonNumber) = value
				End Set
			End Property

			Public Property ButtonType() As Byte
				Get
					Return DirectCast(m_drCurrent.Item(m_pos.PosButtonType), Byte)
				End Get
				Set(ByVal value As Byte)
					m_drCurrent.Item(m_pos.PosButtonType) = value
				End Set
			End Property

			Public Property ButtonChannel() As Byte
				Get
					Return DirectCast(m_drCurrent.Item(m_pos.PosButtonChannel), Byte)
				End Get
				Set(ByVal value As Byte)
					m_drCurrent.Item(m_pos.PosButtonChannel) = value
				End Set
			End Property

			Public Property SwitchFeatureGUID() As Guid
				Get
					Return m_drCurrent.Item(m_pos.PosSwitchFeatureGUID)
				End Get
				Set(ByVal value As Guid)
					m_drCurrent.Item(m_pos.PosSwitchFeatureGUID) = value
				End Set
			End Property

			Private m_pos As FieldPositionClass
			Private m_drCurrent As DataRow
		End Class

#Region "Member Variables"

		''' <summary>
		''' Shared with every FieldValueClass this helper creates, through Values or GetRowValues.
		''' </summary>
		Private m_pos As FieldPositionClass
		Private m_values As FieldValueClass

#End Region

	End Class
End Namespace
