' Gives typed, null-aware access to rows of a DataTable shaped by the SwitchFeaturesDetailed view
' schema. AfterTableInitialized caches every column ordinal in a FieldPositionClass. A
' FieldValueClass pairs that cache with one DataRow, either CurrentRow through Values or any row
' through GetRowValues. The value class maps database nulls to simple defaults in both directions:
' DBNull becomes an empty string, Guid.Empty or 0 on read, and those defaults are written back as
' DBNull. The enum columns are stored as Byte and cast to SwitchType and FeatureCategory.
Imports Unique.DTO.Table.Switch
Imports Unique.DTO.Table.SwitchFeatureCode

Namespace Helpers.SetDevice
	Public Class SwitchFeaturesDetailed
		Inherits TableHelperBase(Of Schema.View.SwitchFeaturesDetailed)

#Region "Constructors / Destructors"
		''' <summary>
		''' Reads the table from the row, so a Nothing row throws before any setup; the row then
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

		Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
			MyClass.New(p_dtData)
			' Runs after the table constructor, so the new FieldValueClass uses the position cache
			' as that constructor left it.
			CurrentRow = p_drData
		End Sub

		Public Sub New(ByVal p_sch As Schema.View.SwitchFeaturesDetailed, ByVal p_dtData As DataTable)
			MyBase.New(p_sch, p_dtData)
		End Sub

		Public Sub New()
			MyBase.New()
		End Sub

		Protected Overrides Sub AfterTableInitialized()
			' Each call builds a new cache; wrappers made before it keep referring to the old one.
			m_pos = New FieldPositionClass(Me)
		End Sub

#End Region

#Region "Properties"

		Public Overrides Property CurrentRow() As DataRow
			Get
				Return MyBase.CurrentRow
			End Get
			Set(ByVal p_data As DataRow)
				' The base row is set first, then Values is rebuilt or cleared to match, so Values
				' is never left pointing at a previous row.
				MyBase.CurrentRow = p_data
				If (p_data Is Nothing) Then
					m_values = Nothing
				Else
					m_values = New FieldValueClass(m_pos, p_data)
				End If
			End Set
		End Property

		Public ReadOnly Property Values() As FieldValueClass
			Get
				Return m_values
			End Get
		End Property

		Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
			' Lets callers read other rows of the same layout without disturbing CurrentRow;
			' positions are ordinals, so a row from a differently ordered table reads the wrong
			' columns.
			Return New FieldValueClass(m_pos, p_drData)
		End Function

#End Region

#Region "Data Positions"

		Public Class FieldPositionClass
			Inherits PositionBase(Of SwitchFeaturesDetailed)

			Friend Sub New(ByVal p_parent As SwitchFeaturesDetailed)
				MyBase.New(p_parent)
				SetPositionValues()
			End Sub

			Private Sub SetPositionValues()
				' No table means no lookups, and every cached ordinal is left at 0.
				If (Parent.Table Is Nothing) Then Return

				m_posGUID = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.GUID))
				m_posFeatureName = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.Feature_Name))
				m_posFeatureGuid = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.FeatureGuid))
				m_posManufacturerFeatureName = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.Manufacturer_Feature_Name))
				m_posSwitchType = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.Switch_Type))
				m_posCategory = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.Category))
				m_posAddFeatureCode = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.Add_Feature_Code))
				m_posDeleteFeatureCode = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.Delete_Feature_Code))
				m_posSwitchGuid = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.SwitchGuid))
				m_posHybridDigital = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.Hybrid_Digital))
				m_posAddSortOrder = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.Add_Sort_Order))
				m_posDeleteSortOrder = GetColumnPosition(Parent.SchemaRef(Schema.View.SwitchFeaturesDetailed.Fields.Delete_Sort_Order))
			End Sub

			Public ReadOnly Property PosGUID() As Integer
				Get
					Return m_posGUID
				End Get
			End Property
			Public ReadOnly Property PosFeatureName() As Integer
				Get
					Return m_posFeatureName
				End Get
			End Property
			Public ReadOnly Property PosFeatureGuid() As Integer
				Get
					Return m_posFeatureGuid
				End Get
			End Property
			Public ReadOnly Property PosManufacturerFeatureName() As Integer
				Get
					Return m_posManufacturerFeatureName
				End Get
			End Property
			Public ReadOnly Property PosSwitchType() As Integer
				Get
					Return m_posSwitchType
				End Get
			End Property
			Public ReadOnly Property PosCategory() As Integer
				Get
					Return m_posCategory
				End Get
			End Property
			Public ReadOnly Property PosAddFeatureCode() As Integer
				Get
					Return m_posAddFeatureCode
				End Get
			End Property
			Public ReadOnly Property PosDeleteFeatureCode() As Integer
				Get
					Return m_posDeleteFeatureCode
				End Get
			End Property
			Public ReadOnly Property PosSwitchGuid() As Integer
				Get
					Return m_posSwitchGuid
				End Get
			End Property
			Public ReadOnly Property PosHybridDigital() As Integer
				Get
					Return m_posHybridDigital
				End Get
			End Property
			Public ReadOnly Property PosAddSortOrder() As Integer
				Get
					Return m_posAddSortOrder
				End Get
			End Property
			Public ReadOnly Property PosDeleteSortOrder() As Integer
				Get
					Return m_posDeleteSortOrder
				End Get
			End Property

			Private m_posGUID As Integer
			Private m_posFeatureName As Integer
			Private m_posFeatureGuid As Integer
			Private m_posManufacturerFeatureName As Integer
			Private m_posSwitchType As Integer
			Private m_posCategory As Integer
			Private m_posAddFeatureCode As Integer
			Private m_posDeleteFeatureCode As Integer
			Private m_posSwitchGuid As Integer
			Private m_posHybridDigital As Integer
			Private m_posAddSortOrder As Integer
			Private m_posDeleteSortOrder As Integer
		End Class

#End Region

		Public Class FieldValueClass

			Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
				m_pos = p_pos
				m_drCurrent = p_drCurrent
			End Sub

			Public Property GUID() As Guid
				Get
					' The item converts to Guid on return; unlike SwitchGuid, a DBNull here throws
					' instead of yielding Guid.Empty.
					Return m_drCurrent.Item(m_pos.PosGUID)
				End Get
				Set(ByVal value As Guid)
					m_drCurrent.Item(m_pos.PosGUID) = value
				End Set
			End Property

			Public Property FeatureName() As String
				Get
					' DBNull reads as String.Empty, so a null column and a stored empty string
					' look the same to callers.
					If m_drCurrent.IsNull(m_pos.PosFeatureName) Then Return String.Empty Else Return m_drCurrent.Item(m_pos.PosFeatureName).ToString
				End Get
				Set(ByVal value As String)
					' In Visual Basic, Nothing compares equal to String.Empty, so both Nothing and
					' "" store DBNull; any other text is stored as given.
					If (value <> String.Empty) Then m_drCurrent.Item(m_pos.PosFeatureName) = value Else m_drCurrent.Item(m_pos.PosFeatureName) = DBNull.Value
				End Set
			End Property

			Public Property FeatureGuid As Guid
				Get
					Return m_drCurrent.Item(m_pos.PosFeatureGuid)
				End Get
				Set(value As Guid)
					m_drCurrent.Item(m_pos.PosFeatureGuid) = value
				End Set
			End Property

			Public Property ManufacturerFeatureName() As String
				Get
					If m_drCurrent.IsNull(m_pos.PosManufacturerFeatureName) Then Return String.Empty Else Return m_drCurrent.Item(m_pos.PosManufacturerFeatureName).ToString
				End Get
				Set(ByVal value As String)
					If (value <> String.Empty) Then m_drCurrent.Item(m_pos.PosManufacturerFeatureName) = value Else m_drCurrent.Item(m_pos.PosManufacturerFeatureName) = DBNull.Value
				End Set
			End Property

			Public Property SwitchType() As SwitchType
				Get
					' CByte converts whatever numeric type the column holds before the enum cast,
					' e.g. a stored Int32 3 becomes Byte 3 and then SwitchType value 3; values
					' outside 0 to 255 throw OverflowException, and DBNull throws.
					Return CType(CByte(m_drCurrent.Item(m_pos.PosSwitchType)), SwitchType)
				End Get
				Set(ByVal value As SwitchType)
					' Always writes a Byte, whatever numeric type the column was read as.
					m_drCurrent.Item(m_pos.PosSwitchType) = CByte(value)
				End Set
			End Property

			Public Property Category() As FeatureCategory
				Get
					Return CType(CByte(m_drCurrent.Item(m_pos.PosCategory)), FeatureCategory)
				End Get
				Set(value As FeatureCategory)
					m_drCurrent.Item(m_pos.PosCategory) = CByte(value)
				End Set
			End Property

			Public Property AddFeatureCode() As String
				Get
					If m_drCurrent.IsNull(m_pos.PosAddFeatureCode) Then Return String.Empty Else Return m_drCurrent.Item(m_pos.PosAddFeatureCode).ToString
				End Get
				Set(ByVal value As String)
					If (value <> String.Empty) Then m_drCurrent.Item(m_pos.PosAddFeatureCode) = value Else m_drCurrent.Item(m_pos.PosAddFeatureCode) = DBNull.Value
				End Set
			End Property

			Public Property DeleteFeatureCode() As String
				Get
					If m_drCurrent.IsNull(m_pos.PosDeleteFeatureCode) Then Return String.Empty Else Return m_drCurrent.Item(m_pos.PosDeleteFeatureCode).ToString
				End Get
				Set(ByVal value As String)
					If (value <> String.Empty) Then m_drCurrent.Item(m_pos.PosDeleteFeatureCode) = value Else m_drCurrent.Item(m_pos.PosDeleteFeatureCode) = DBNull.Value
				End Set
			End Property

			Public Property SwitchGuid() As Guid
				Get
					' Null maps to Guid.Empty here, and the setter maps Guid.Empty back to DBNull,
					' so the two round-trip.
					If m_drCurrent.IsNull(m_pos.PosSwitchGuid) Then Return Guid.Empty Else Return CType(m_drCurrent.Item(m_pos.PosSwitchGuid), Guid)
				End Get
				Set(ByVal value As Guid)
					If value = Guid.Empty Then m_drCurrent.Item(m_pos.PosSwitchGuid) = DBNull.Value Else m_drCurrent.Item(m_pos.PosSwitchGuid) = value
				End Set
			End Property

			Public Property HybridDigital() As Boolean
				Get
					' DirectCast requires a boxed Boolean, so DBNull in this column throws.
					Return DirectCast(m_drCurrent.Item(m_pos.PosHybridDigital), Boolean)
				End Get
				Set(ByVal value As Boolean)
					m_drCurrent.Item(m_pos.PosHybridDigital) = value
				End Set
			End Property

			Public Property AddSortOrder() As Integer
				Get
					' Nothing for an Integer is 0, so DBNull reads as 0; any stored value must be
					' a boxed Int32 for DirectCast to succeed.
					If m_drCurrent.IsNull(m_pos.PosAddSortOrder) Then Return Nothing Else Return DirectCast(m_drCurrent.Item(m_pos.PosAddSortOrder), Int32)
				End Get
				Set(ByVal value As Integer)
					' Because Nothing equals 0 here, setting 0 stores DBNull, e.g. AddSortOrder =
					' 0 saves null and later reads back as 0.
					If value = Nothing Then m_drCurrent.Item(m_pos.PosAddSortOrder) = DBNull.Value Else m_drCurrent.Item(m_pos.PosAddSortOrder) = value
				End Set
			End Property

			Public Property DeleteSortOrder() As Integer
				Get
					If m_drCurrent.IsNull(m_pos.PosDeleteSortOrder) Then Return Nothing Else Return DirectCast(m_drCurrent.Item(m_pos.PosDeleteSortOrder), Int32)
				End Get
				Set(ByVal value As Integer)
					' Same mapping as AddSortOrder: 0 is saved as DBNull and every other integer
					' is stored as is.
					If value = Nothing Then m_drCurrent.Item(m_pos.PosDeleteSortOrder) = DBNull.Value Else m_drCurrent.Item(m_pos.PosDeleteSortOrder) = value
				End Set
			End Property

			Private m_pos As FieldPositionClass
			''' <summary>
			''' The same row CurrentRow or GetRowValues was given, so writes land directly in it.
			''' </summary>
			Private m_drCurrent As DataRow
		End Class

#Region "Member Variables"

		Private m_pos As FieldPositionClass
		Private m_values As FieldValueClass

#End Region

	End Class
End Namespace
