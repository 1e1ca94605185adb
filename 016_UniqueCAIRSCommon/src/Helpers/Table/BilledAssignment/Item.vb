' Gives typed, column-by-ordinal access to rows of a table described by the
' EquipmentServiceAssignedItem schema. Item gets its table through the base class.
' AfterTableInitialized then builds one FieldPositionClass, which looks up each column's ordinal a
' single time. Each FieldValueClass shares that position object and reads and writes its DataRow
' directly, whether it comes from the CurrentRow setter, GetRowValues or GetAllRowValues, so edits
' land in the table at once. Nullable columns read DBNull as Nothing, String.Empty or Guid.Empty,
' and writing those values back stores DBNull.
Imports System.Data

Namespace Helpers.Table.BilledAssignment
	Partial Public Class Item : Inherits TableHelperBase(Of Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem)
		''' <summary>
		''' Ordinal cache shared by every FieldValueClass this helper creates. It stays Nothing
		''' until AfterTableInitialized runs, and a FieldValueClass built before then throws
		''' NullReferenceException on its first field access.
		''' </summary>
		Private m_pos As FieldPositionClass
		''' <summary>
		''' View over CurrentRow, replaced by the CurrentRow setter and Nothing while no row is
		''' selected.
		''' </summary>
		Private m_values As FieldValueClass
	
		''' <summary>
		''' Reads p_drData.Table before anything else, so a Nothing row raises
		''' NullReferenceException here. Otherwise the row's own table becomes the helper's table.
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
		''' The table constructor runs first and CurrentRow is set afterwards, so the setter builds
		''' its FieldValueClass from the m_pos that exists once the table is in place. A row from a
		''' different table would still be paired with this table's ordinals.
		''' </summary>
		Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
			Me.New(p_dtData)
			Me.CurrentRow = p_drData
		End Sub

		Sub New(ByVal p_sch As Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem, ByVal p_dtData As DataTable)
			MyBase.New(p_sch, p_dtData)

		End Sub

        Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Rebuilds the ordinal cache. Views created after this use the new object, while views
        ''' created earlier keep the FieldPositionClass they were given.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

        ''' <summary>
        ''' Setting a row also replaces Values with a fresh view over that row, and setting Nothing
        ''' clears Values, so callers must check Values for Nothing before use.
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

        ''' <summary>
        ''' Wraps any row, not only CurrentRow, with this table's ordinals. The row is not checked
        ''' against Table, and a Nothing row is accepted here but fails on its first property
        ''' access.
        ''' </summary>
        Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function

		''' <summary>
		''' Returns one live view per row, in Table.Rows order, and an empty list for an empty
		''' table. Rows in the Deleted state are included, and reading their fields throws
		''' DeletedRowInaccessibleException.
		''' </summary>
		Public Function GetAllRowValues() As System.Collections.Generic.List(Of FieldValueClass)
			Dim l_lstValues As New System.Collections.Generic.List(Of FieldValueClass)
            For Each drCurrent As DataRow In Me.Table.Rows
                l_lstValues.Add(GetRowValues(drCurrent))
            Next
            Return l_lstValues
		End Function


		Partial Public Class FieldPositionClass : Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of Item)
			Private m_posAdjustedOneTimeCost As Integer
			Private m_posAdjustedRecurringCost As Integer
			Private m_posBillableItemGUID As Integer
			Private m_posBilledAssignmentGUID As Integer
			Private m_posDeleteDate As Integer
			Private m_posGUID As Integer
			Private m_posInstallDate As Integer
			Private m_posLocation As Integer
			Private m_posNotes As Integer
			Private m_posQuantity As Integer
			Private m_posVendorMediaImportPrjFileGUID As Integer
			Private m_posVendorMediaImportPrjGroupGUID As Integer
			Private m_posVendorMediaImportProjectGUID As Integer
			Private m_posWorkOrderGUID As Integer
			Private m_posWorkPackageGUID As Integer

			Friend Sub New(ByVal p_parent As Item)

				MyBase.new(p_parent)
				SetPositionValues()

			End Sub

			Private Sub SetPositionValues()

				' With no table, every position keeps the Integer default of 0, so all
				' FieldValueClass properties would then address the first column.
				If Parent.Table Is Nothing Then Return

				m_posGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.GUID, False))
				m_posBilledAssignmentGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.BilledAssignmentGUID, False))
				' BillableItemGUID is resolved from the schema's EquipmentServiceItemGUID field,
				' so PosBillableItemGUID and the BillableItemGUID property both refer to that
				' column.
				m_posBillableItemGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID, False))
				m_posInstallDate = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Install_Date, False))
				m_posDeleteDate = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Delete_Date, False))
				m_posAdjustedOneTimeCost = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost, False))
				m_posAdjustedRecurringCost = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost, False))
				m_posQuantity = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Quantity, False))
				m_posLocation = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Location, False))
				m_posWorkOrderGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.WorkOrderGUID, False))
				m_posWorkPackageGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.WorkPackageGUID, False))
				m_posVendorMediaImportProjectGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportProjectGUID, False))
				m_posVendorMediaImportPrjFileGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID, False))
				m_posVendorMediaImportPrjGroupGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjGroupGUID, False))
				m_posNotes = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.EquipmentServiceAssignedItem.Fields.Notes, False))

			End Sub

			Public ReadOnly Property PosGUID() As Integer
				Get
					Return m_posGUID
				End Get
			End Property
			Public ReadOnly Property PosBilledAssignmentGUID() As Integer
				Get
					Return m_posBilledAssignmentGUID
				End Get
			End Property
			Public ReadOnly Property PosBillableItemGUID() As Integer
				Get
					Return m_posBillableItemGUID
				End Get
			End Property
			Public ReadOnly Property PosInstallDate() As Integer
				Get
					Return m_posInstallDate
				End Get
			End Property
			Public ReadOnly Property PosDeleteDate() As Integer
				Get
					Return m_posDeleteDate
				End Get
			End Property
			Public ReadOnly Property PosAdjustedOneTimeCost() As Integer
				Get
					Return m_posAdjustedOneTimeCost
				End Get
			End Property
			Public ReadOnly Property PosAdjustedRecurringCost() As Integer
				Get
					Return m_posAdjustedRecurringCost
				End Get
			End Property
			Public ReadOnly Property PosQuantity() As Integer
				Get
					Return m_posQuantity
				End Get
			End Property
			Public ReadOnly Property PosLocation() As Integer
				Get
					Return m_posLocation
				End Get
			End Property
			Public ReadOnly Property PosWorkOrderGUID() As Integer
				Get
					Return m_posWorkOrderGUID
				End Get
			End Property
			Public ReadOnly Property PosWorkPackageGUID() As Integer
				Get
					Return m_posWorkPackageGUID
				End Get
			End Property
			Public ReadOnly Property PosVendorMediaImportProjectGUID() As Integer
				Get
					Return m_posVendorMediaImportProjectGUID
				End Get
			End Property
			Public ReadOnly Property PosVendorMediaImportPrjFileGUID() As Integer
				Get
					Return m_posVendorMediaImportPrjFileGUID
				End Get
			End Property
			Public ReadOnly Property PosVendorMediaImportPrjGroupGUID() As Integer
				Get
					Return m_posVendorMediaImportPrjGroupGUID
				End Get
			End Property
			Public ReadOnly Property PosNotes() As Integer
				Get
					Return m_posNotes
				End Get
			End Property
		End Class

		Partial Public Class FieldValueClass
			Private m_drCurrent As DataRow
			Private m_pos As FieldPositionClass

			''' <summary>
			''' Keeps references to the shared ordinals and the row rather than copies of values, so
			''' each getter reads the row's current content and each setter writes straight into it.
			''' </summary>
			Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
				m_pos = p_pos
				m_drCurrent = p_drCurrent
			End Sub

			''' <summary>
			''' Required columns such as this one are converted without a DBNull check, so a null
			''' value raises InvalidCastException on read.
			''' </summary>
			Public Property GUID() As Guid
				Get
					Return CType(m_drCurrent(m_pos.PosGUID), Guid)
				End Get
				Set (value As Guid)
					m_drCurrent(m_pos.PosGUID) = value
				End Set
			End Property
			Public Property BilledAssignmentGUID() As Guid
				Get
					Return CType(m_drCurrent(m_pos.PosBilledAssignmentGUID), Guid)
				End Get
				Set (value As Guid)
					m_drCurrent(m_pos.PosBilledAssignmentGUID) = value
				End Set
			End Property
			Public Property BillableItemGUID() As Guid
				Get
					Return CType(m_drCurrent(m_pos.PosBillableItemGUID), Guid)
				End Get
				Set (value As Guid)
					m_drCurrent(m_pos.PosBillableItemGUID) = value
				End Set
			End Property
			''' <summary>
			''' DirectCast needs the boxed value to be exactly a Date, so a DBNull or a string in
			''' the column throws InvalidCastException.
			''' </summary>
			Public Property InstallDate() As Date
				Get
					Return DirectCast(m_drCurrent(m_pos.PosInstallDate), Date)
				End Get
				Set (value As Date)
					m_drCurrent(m_pos.PosInstallDate) = value
				End Set
			End Property
			''' <summary>
			''' DBNull maps to Nothing and back, so a row with no delete date reads as HasValue
			''' False, and assigning Nothing clears the column.
			''' </summary>
			Public Property DeleteDate() As Date?
				Get
					If m_drCurrent.IsNull(m_pos.PosDeleteDate) Then
						Return Nothing
					Else
						Return DirectCast(m_drCurrent(m_pos.PosDeleteDate), Date)
					End If
				End Get
				Set (value As Date?)
					If Value.HasValue = True Then
						m_drCurrent(m_pos.PosDeleteDate) = value.Value
					Else
						m_drCurrent(m_pos.PosDeleteDate) = DBNull.Value
					End If
				End Set
			End Property
			''' <summary>
			''' Uses the same DBNull-to-Nothing mapping as DeleteDate. CType accepts any numeric
			''' column type, so for example a stored Double 12.5 reads as 12.5D.
			''' </summary>
			Public Property AdjustedOneTimeCost() As Decimal?
				Get
					If m_drCurrent.IsNull(m_pos.PosAdjustedOneTimeCost) Then
						Return Nothing
					Else
						Return CType(m_drCurrent(m_pos.PosAdjustedOneTimeCost), Decimal)
					End If
				End Get
				Set (value As Decimal?)
					If Value.HasValue = True Then
						m_drCurrent(m_pos.PosAdjustedOneTimeCost) = value.Value
					Else
						m_drCurrent(m_pos.PosAdjustedOneTimeCost) = DBNull.Value
					End If
				End Set
			End Property
			Public Property AdjustedRecurringCost() As Decimal?
				Get
					If m_drCurrent.IsNull(m_pos.PosAdjustedRecurringCost) Then
						Return Nothing
					Else
						Return CType(m_drCurrent(m_pos.PosAdjustedRecurringCost), Decimal)
					End If
				End Get
				Set (value As Decimal?)
					If Value.HasValue = True Then
						m_drCurrent(m_pos.PosAdjustedRecurringCost) = value.Value
					Else
						m_drCurrent(m_pos.PosAdjustedRecurringCost) = DBNull.Value
					End If
				End Set
			End Property
			''' <summary>
			''' Quantity is treated as optional in the same way, so callers must handle Nothing
			''' instead of assuming zero.
			''' </summary>
			Public Property Quantity() As Decimal?
				Get
					If m_drCurrent.IsNull(m_pos.PosQuantity) Then
						Return Nothing
					Else
						Return CType(m_drCurrent(m_pos.PosQuantity), Decimal)
					End If
				End Get
				Set (value As Decimal?)
					If Value.HasValue = True Then
						m_drCurrent(m_pos.PosQuantity) = value.Value
					Else
						m_drCurrent(m_pos.PosQuantity) = DBNull.Value
					End If
				End Set
			End Property
			''' <summary>
			''' An empty string is stored as DBNull and DBNull reads back as String.Empty, so an
			''' empty value and a null one look the same. In VB a Nothing string also compares equal
			''' to String.Empty here, so it is stored as DBNull too.
			''' </summary>
			Public Property Location() As String
				Get
					If m_drCurrent.IsNull(m_pos.PosLocation) Then
						Return String.Empty
					Else
						Return m_drCurrent(m_pos.PosLocation).ToString()
					End If
				End Get
				Set (value As String)
					If value <> String.Empty Then
						m_drCurrent(m_pos.PosLocation) = value
					Else
						m_drCurrent(m_pos.PosLocation) = DBNull.Value
					End If
				End Set
			End Property
			''' <summary>
			''' Guid.Empty stands for "no link": writing it stores DBNull, and DBNull reads back as
			''' Guid.Empty, so Guid.Empty itself is never kept in this column. The three import GUID
			''' properties below follow the same rule.
			''' </summary>
			Public Property WorkOrderGUID() As Guid
				Get
					If m_drCurrent.IsNull(m_pos.PosWorkOrderGUID) Then
						Return Guid.Empty
					Else
						Return CType(m_drCurrent(m_pos.PosWorkOrderGUID), Guid)
					End If
				End Get
				Set (value As Guid)
					If value = Guid.Empty Then
						m_drCurrent(m_pos.PosWorkOrderGUID) = DBNull.Value
					Else
						m_drCurrent(m_pos.PosWorkOrderGUID) = value
					End If
				End Set
			End Property
			Public Property WorkPackageGUID() As Guid
				Get
					If m_drCurrent.IsNull(m_pos.PosWorkPackageGUID) Then
						Return Guid.Empty
					Else
						Return CType(m_drCurrent(m_pos.PosWorkPackageGUID), Guid)
					End If
				End Get
				Set (value As Guid)
					If value = Guid.Empty Then
						m_drCurrent(m_pos.PosWorkPackageGUID) = DBNull.Value
					Else
						m_drCurrent(m_pos.PosWorkPackageGUID) = value
					End If
				End Set
			End Property
			Public Property VendorMediaImportProjectGUID() As Guid
				Get
					If m_drCurrent.IsNull(m_pos.PosVendorMediaImportProjectGUID) Then
						Return Guid.Empty
					Else
						Return CType(m_drCurrent(m_pos.PosVendorMediaImportProjectGUID), Guid)
					End If
				End Get
				Set (value As Guid)
					If value = Guid.Empty Then
						m_drCurrent(m_pos.PosVendorMediaImportProjectGUID) = DBNull.Value
					Else
						m_drCurrent(m_pos.PosVendorMediaImportProjectGUID) = value
					End If
				End Set
			End Property
			Public Property VendorMediaImportPrjFileGUID() As Guid
				Get
					If m_drCurrent.IsNull(m_pos.PosVendorMediaImportPrjFileGUID) Then
						Return Guid.Empty
					Else
						Return CType(m_drCurrent(m_pos.PosVendorMediaImportPrjFileGUID), Guid)
					End If
				End Get
				Set (value As Guid)
					If value = Guid.Empty Then
						m_drCurrent(m_pos.PosVendorMediaImportPrjFileGUID) = DBNull.Value
					Else
						m_drCurrent(m_pos.PosVendorMediaImportPrjFileGUID) = value
					End If
				End Set
			End Property
			Public Property VendorMediaImportPrjGroupGUID() As Guid
				Get
					If m_drCurrent.IsNull(m_pos.PosVendorMediaImportPrjGroupGUID) Then
						Return Guid.Empty
					Else
						Return CType(m_drCurrent(m_pos.PosVendorMediaImportPrjGroupGUID), Guid)
					End If
				End Get
				Set (value As Guid)
					If value = Guid.Empty Then
						m_drCurrent(m_pos.PosVendorMediaImportPrjGroupGUID) = DBNull.Value
					Else
						m_drCurrent(m_pos.PosVendorMediaImportPrjGroupGUID) = value
					End If
				End Set
			End Property
			''' <summary>
			''' Uses the same empty-string-to-DBNull mapping as Location.
			''' </summary>
			Public Property Notes() As String
				Get
					If m_drCurrent.IsNull(m_pos.PosNotes) Then
						Return String.Empty
					Else
						Return m_drCurrent(m_pos.PosNotes).ToString()
					End If
				End Get
				Set (value As String)
					If value <> String.Empty Then
						m_drCurrent(m_pos.PosNotes) = value
					Else
						m_drCurrent(m_pos.PosNotes) = DBNull.Value
					End If
				End Set
			End Property
		End Class
	End Class
End Namespace
