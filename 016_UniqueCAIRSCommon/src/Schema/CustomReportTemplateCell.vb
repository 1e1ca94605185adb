' Defines the database schema for the custom report template cell table, plus the dropdown sources
' that feed the editor for its data columns. The column list is built once by GetFields and cached
' in m_DbFields through DBFields, and the constraint, foreign key and index routines take column
' names from Fn. Each dropdown class derives from DropdownDataCellField, which builds its table in
' a fixed order: Initialize, then the subclass's AddData, then AcceptChanges. Some subclasses
' first read System_ID and Data_Category from the editor's model state so they can choose their
' rows.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.Meta.DBSchema
Imports Unique.Utilities


Namespace Schema
Partial Public Class CustomReportTemplateCell
	Implements IClsDatabaseSchema
	Implements IClsDataDefinition
	Implements IClsChangedSchema

	Public Sub New()
	End Sub

	Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
		GetMetaProperties = New MetaSchemaProperties
		' Links this table's metadata to the "CustomReportTemplate" action class.
		GetMetaProperties.ActionClass.Add("CustomReportTemplate")
	End Function

	''' <summary>
	''' Builds a new list on each call holding one change item for Data_Fill_Behavior.
	''' </summary>
	Public Function GetChanges() As System.Collections.Generic.List(
		Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
		Dim changes As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)

		changes.Add(New Utility.ChangeSchemaItem("Data_Fill_Behavior", #10/11/2010#))

		Return changes
	End Function

	Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
		Get
			Return TblName
		End Get
	End Property

	''' <summary>
	''' Rebuilds the whole column list and stores it in m_DbFields as well as returning it. Each
	''' column name comes from a Fields member's ToString, so renaming a member renames its column.
	''' The third argument is True only for the four GUID columns and the four Boolean flags.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		m_DbFields = New DBFieldCollection
		With m_DbFields
			.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
			.Add(New DBField(Me.TableName, Fields.CustomReportTemplateGUID.ToString, True, GetType(Guid), , DbFieldDefault.Null, , , , "Relates to the custom report template that this cell is from."))
			.Add(New DBField(Me.TableName, Fields.RowGUID.ToString, True, GetType(Guid), , DbFieldDefault.Null, , , , "Reference to the row within the report template that this cell is from."))
			.Add(New DBField(Me.TableName, Fields.ColumnGUID.ToString, True, GetType(Guid), , DbFieldDefault.Null, , , , "Reference to the column within the report that this cell is from."))
			.Add(New DBField(Me.TableName, Fields.Cell_Text.ToString, False, GetType(String), , DbFieldDefault.Null, , , , "The text in the cell, if any.  Cell text will always preceed any data that is linked to the cell."))
			.Add(New DBField(Me.TableName, Fields.Data_Position.ToString, False, GetType(Byte), , DbFieldDefault.Null, , , ,
				"Determines where the data is written into a report cell relative to the text.", , New DBField.DropdownManagerClass(GetType(CustomReportTemplateCell.DataPosition)), True))
			.Add(New DBField(Me.TableName, Fields.Data_Category.ToString, False, GetType(Byte), , DbFieldDefault.Null, , , ,
				"Some data for custom reports is not mapped to a specific table or field.  This field provides categories for those cases.", , New DropdownDataCategoryBase, True))
			' The description embeds the Data_Category name through ToString, so the text follows
			' if that member is renamed.
			.Add(New DBField(Me.TableName, Fields.Special_Data_Value.ToString, False, GetType(Byte), , DbFieldDefault.Null, , , ,
				"Some data for custom reports is not mapped to a specific table or field.  This field provides data values for those cases based on the value of the " & Fields.Data_Category.ToString() & " field.", , New DropdownSpecialDataValueBase, True))
			' Related_Table_Data and Related_Field_Data are the only columns here given an
			' explicit size of 256.
			.Add(New DBField(Me.TableName, Fields.Related_Table_Data.ToString, False, GetType(String), 256, DbFieldDefault.Null, , , ,
				"If this is data from a cairs.net table, this is the name of the table.", , New DropdownRelatedTableDataBase, True))
			.Add(New DBField(Me.TableName, Fields.Related_Field_Data.ToString, False, GetType(String), 256, DbFieldDefault.Null, , , ,
				"If this is data from a cairs.net table, this is the name of the field within the table.", , New DropdownRelatedFieldDataBase, True))
			.Add(New DBField(Me.TableName, Fields.WorkOrderCustomFieldGUID.ToString, False, GetType(Guid), , DbFieldDefault.Null,
				WorkFlowCustomField.GUIDRelationship("Work_Flow_Custom_Field_Name"), , ,
				"Reference to a work flow custom field for providing source data to the report.", , , True))

			.Add(New DBField(Me.TableName, Fields.Data_Aggregate_Option.ToString, False, GetType(Byte), , DbFieldDefault.Null, , , ,
				"Determines if data is aggregated and how the aggregation is done.", , New DBField.DropdownManagerClass(GetType(CustomReportTemplateCell.DataAggregateOption)), True))

			' DropDownBorderStyle is called once for each border column, so each gets the manager
			' returned by that call.
			.Add(New DBField(Me.TableName, Fields.Bottom_Border_Style.ToString, False, GetType(Byte), , DbFieldDefault.Null, , , , "The border style for the bottom border of the cell.", , DropDownBorderStyle))
			.Add(New DBField(Me.TableName, Fields.Right_Border_Style.ToString, False, GetType(Byte), , DbFieldDefault.Null, , , , "The border style for the right border of the cell.", , DropDownBorderStyle))

			.Add(New DBField(Me.TableName, Fields.Multiply_By.ToString, False, GetType(Decimal), , DbFieldDefault.Null, , , , "If provided, multiplies a numeric value by this value to produce a result that is exported for this cell."))
			.Add(New DBField(Me.TableName, Fields.Font_Size.ToString, False, GetType(Byte), , DbFieldDefault.Null, , , , "The size of the font in this cell."))
			.Add(New DBField(Me.TableName, Fields.Font_Bold.ToString, True, GetType(Boolean), , DbFieldDefault.[False], , , , "Determines whether or not the font is bold."))
			.Add(New DBField(Me.TableName, Fields.Font_Italic.ToString, True, GetType(Boolean), , DbFieldDefault.[False], , , , "Determines whether or not the font is italicized."))
			.Add(New DBField(Me.TableName, Fields.Font_Underline.ToString, True, GetType(Boolean), , DbFieldDefault.[False], , , , "Determines whether or not the font is underlined."))
			.Add(New DBField(Me.TableName, Fields.Wrap_Text.ToString, True, GetType(Boolean), , DbFieldDefault.[False], , , , "Determines whether or not the contents of this cell will wrap."))
		End With

		Return m_DbFields
	End Function
	Private Function DropDownBorderStyle() As DBField.DropdownManagerClass
		Return Def.UIConcepts.Grid.Border.DropdownStyle()
	End Function

	Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' Builds the column list lazily on first access; later calls reuse the cached
			' collection.
			If m_DbFields Is Nothing Then
				m_DbFields = GetFields()
			End If

			Return m_DbFields
		End Get
	End Property


	''' <summary>
	''' Requires dsNew to already hold a table named TableName. The second constraint makes the
	''' RowGUID and ColumnGUID pair unique, so a template row and column can share at most one cell.
	''' </summary>
	Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
		ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.RowGUID), Fn(Fields.ColumnGUID))
	End Sub

	''' <summary>
	''' Cascade rules make cells follow changes to their parent template. Rule.None leaves cells
	''' untouched when the referenced work flow custom field changes.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		CustomReportTemplateMain.RelateToGUID(dsNew, TableName, Fn(Fields.CustomReportTemplateGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
		WorkFlowCustomField.RelateToGUID(dsNew, TableName, Fn(Fields.WorkOrderCustomFieldGUID), System.Data.Rule.None, System.Data.Rule.None)
	End Sub

	Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
		ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.CustomReportTemplateGUID))
		ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.WorkOrderCustomFieldGUID))
		' A composite index on table and field name, matching the pair that the related-data
		' dropdowns fill in.
		ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.Related_Table_Data), Fn(Fields.Related_Field_Data))
	End Sub

	''' <summary>
	''' Default property: looks up a column by the enum member's name, which also triggers the lazy
	''' build in DBFields.
	''' </summary>
	Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
		Get
			Return DBFields.Item(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' Returns the bare column name, or qualifies it with the table name. For example,
	''' Fn(Fields.RowGUID, True) gives the table name followed by ".RowGUID".
	''' </summary>
	Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
		Get
			Fn = WhichField.ToString
			If IncludeTableInName Then
				Fn = Me.TableName & "." & Fn
			End If
		End Get
	End Property

	Public ReadOnly Property Description As String
		Get
			Return "Keeps track of individual cells in a custom report template."
		End Get
	End Property

	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return False
		End Get
	End Property

	Partial Public MustInherit Class DropdownDataCellField(Of ValueKeyDataType)
		Inherits DBField.DropdownManagerClass

		''' <summary>
		''' Sets the flag inherited from DropdownManagerClass so the dropdown is supplied by
		''' CustomDropdown.
		''' </summary>
		Public Sub New()
			MyBase.New()
			Me.m_hasCustomDropdown = True
		End Sub

		''' <summary>
		''' Ignores dropArgs and rebuilds a fresh table on every call.
		''' </summary>
		Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
			Return BuildCustomDropdown()
		End Function

		''' <summary>
		''' Derived from DropdownFieldName, so each subclass's table name follows the column it
		''' serves.
		''' </summary>
		Protected ReadOnly Property DropdownTableName() As String
			Get
				Return CAIRS.Common.Display.Properties.DropDownTableName(DropdownFieldName)
			End Get
		End Property

		''' <summary>
		''' The order matters. Initialize creates m_schDropdown and m_dtDropdown, which AddRow
		''' writes into. AcceptChanges then commits the added rows so the returned table has no
		''' pending changes.
		''' </summary>
		Public Function BuildCustomDropdown() As DataTable
			BuildCustomDropdown_Initialize()
			BuildCustomDropdown_AddData()

			Me.m_dtDropdown.AcceptChanges()
			Return Me.m_dtDropdown
		End Function

		Private Sub BuildCustomDropdown_Initialize()
			' The key column's type comes from the generic parameter: Byte for the category and
			' special value lists, String for the related table and field lists.
			Me.m_schDropdown = New Utility.DropdownTableStandard(DropdownTableName, GetType(ValueKeyDataType))
			Me.m_dtDropdown = Schema.Helpers.Utility.GetDataTableFromSchema(Me.m_schDropdown, False, False)
		End Sub
		''' <summary>
		''' Only valid after Initialize has run within the current build.
		''' </summary>
		Protected Sub BuildCustomDropdown__AddRow(valueKey As ValueKeyDataType, displayText As String)
			Me.m_schDropdown.AddToTable(Me.m_dtDropdown, valueKey, displayText)
		End Sub

		''' <summary>
		''' Copies the ParamArray into a list so DropdownHelper can leave the excluded members out
		''' while adding the enum's values to the current table.
		''' </summary>
		Protected Sub BuildCustomDropdown_AddEnumValues(enumType As Type, ParamArray excludedValues() As Object)
			Dim lstExcluded As New List(Of Object)

			For Each excludedValue As Object In excludedValues
				lstExcluded.Add(excludedValue)
			Next

			Dim hlp As New DropdownHelper
			hlp.BuildEnumDropdown(Me.m_dtDropdown, enumType, lstExcluded)
		End Sub

		Protected MustOverride ReadOnly Property DropdownFieldName() As String
		Protected MustOverride Sub BuildCustomDropdown_AddData()

	End Class

	Partial Public Class DropdownDataCategoryBase
		Inherits DropdownDataCellField(Of Byte)

		Public Property SystemID As CustomReportTemplateMain.SystemID?
			Get
				Return m_systemID
			End Get
			Set(value As CustomReportTemplateMain.SystemID?)
				m_systemID = value
			End Set
		End Property

		''' <summary>
		''' Sealed so the system ID is always refreshed from the model state before the rows are
		''' built.
		''' </summary>
		Public NotOverridable Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
			Me.SystemID = Me.GetSystemID(dropArgs.ModelState)
			Return BuildCustomDropdown()
		End Function

		Private Function GetSystemID(p_modelState As ModelState) As CustomReportTemplateMain.SystemID?
			Dim fieldName As String = CustomReportTemplateMain.Fields.System_ID.ToString()
			' Reads the template's System_ID from the model state's hash table under the
			' CustomReportTemplateMain field name.
			Dim objValue As Object = p_modelState.HashTable(fieldName)
			Return Me.GetSystemID(objValue)
		End Function

		''' <summary>
		''' When TryByte yields no value, the result is Nothing. Otherwise the byte is widened with
		''' CShort and cast to the enum, so an input of 3 gives SystemID value 3.
		''' </summary>
		Public Function GetSystemID(objValue As Object) As CustomReportTemplateMain.SystemID?
			Dim value As Byte? = ConvHelper.TryByte(objValue)
			Dim sysID As CustomReportTemplateMain.SystemID? = Nothing

			If value.HasValue Then
				sysID = CType(CShort(value.Value), CustomReportTemplateMain.SystemID)
			End If

			Return sysID
		End Function

		Protected Overrides ReadOnly Property DropdownFieldName() As String
			Get
				Return CustomReportTemplateCell.Fields.Data_Category.ToString()
			End Get
		End Property

		''' <summary>
		''' Values 0 and 254 are always added. Value 255 is added only when
		''' IncludeWorkOrderCustomFields is True, which this class never returns but a subclass may
		''' override.
		''' </summary>
		Protected Overrides Sub BuildCustomDropdown_AddData()
			Me.BuildCustomDropdown__AddRow(0, "None - Use Related Table and Field")
			Me.BuildCustomDropdown__AddRow(254, "Report Information")
			If (Me.IncludeWorkOrderCustomFields = True) Then
				Me.BuildCustomDropdown__AddRow(255, "Work Order Custom Fields")
			End If
		End Sub

		Protected Overridable ReadOnly Property IncludeWorkOrderCustomFields() As Boolean
			Get
				Return False
			End Get
		End Property
	End Class

	Partial Public Class DropdownSpecialDataValueBase
		Inherits DropdownDataCellField(Of Byte)

		''' <summary>
		''' Adds every SpecialReportInformationFields member except None to the current dropdown
		''' table.
		''' </summary>
		Protected Sub BuildCustomDropdown_AddReportInformationFields()
			Me.BuildCustomDropdown_AddEnumValues(GetType(SpecialReportInformationFields), SpecialReportInformationFields.None)
		End Sub


		Public Property SystemID As CustomReportTemplateMain.SystemID?
			Get
				Return m_systemID
			End Get
			Set(value As CustomReportTemplateMain.SystemID?)
				m_systemID = value
			End Set
		End Property

		Public Property DataCategory As Byte?
			Get
				Return m_dataCategory
			End Get
			Set(value As Byte?)
				m_dataCategory = value
			End Set
		End Property

		''' <summary>
		''' Sealed; captures both the system ID and the current Data_Category from the model state
		''' before building the rows.
		''' </summary>
		Public NotOverridable Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
			Me.SystemID = Me.GetSystemID(dropArgs.ModelState)
			Me.DataCategory = Me.GetDataCategory(dropArgs.ModelState)
			Return BuildCustomDropdown()
		End Function

		Private Function GetSystemID(p_modelState As ModelState) As CustomReportTemplateMain.SystemID?
			Dim fieldName As String = CustomReportTemplateMain.Fields.System_ID.ToString()
			Dim objValue As Object = p_modelState.HashTable(fieldName)
			Return Me.GetSystemID(objValue)
		End Function

		''' <summary>
		''' Same conversion as in DropdownDataCategoryBase: a TryByte result with no value gives
		''' Nothing, and any other byte is cast through CShort to SystemID.
		''' </summary>
		Public Function GetSystemID(objValue As Object) As CustomReportTemplateMain.SystemID?
			Dim value As Byte? = ConvHelper.TryByte(objValue)
			Dim sysID As CustomReportTemplateMain.SystemID? = Nothing

			If value.HasValue Then
				sysID = CType(CShort(value.Value), CustomReportTemplateMain.SystemID)
			End If

			Return sysID
		End Function

		Private Function GetDataCategory(p_modelState As ModelState) As Byte?
			Dim fieldName As String = CustomReportTemplateCell.Fields.Data_Category.ToString()
			Dim objValue As Object = p_modelState.HashTable(fieldName)
			Return Me.GetDataCategory(objValue)
		End Function

		''' <summary>
		''' Passes the TryByte result through unchanged, so an unconvertible value gives Nothing.
		''' </summary>
		Public Function GetDataCategory(objValue As Object) As Byte?
			Dim value As Byte? = ConvHelper.TryByte(objValue)

			Return value
		End Function

		Protected Overrides ReadOnly Property DropdownFieldName() As String
			Get
				Return CustomReportTemplateCell.Fields.Special_Data_Value.ToString()
			End Get
		End Property

		Protected Overrides Sub BuildCustomDropdown_AddData()
			' This class adds only the 0 "(None Selected)" row.
			Me.BuildCustomDropdown__AddRow(0, "(None Selected)")
		End Sub
	End Class

	Public Class DropdownRelatedTableDataBase
		Inherits DropdownDataCellField(Of String)

		Protected Overrides Sub BuildCustomDropdown_AddData()
			' Uses an empty-string key for the "(none)" entry.
			Me.BuildCustomDropdown__AddRow(String.Empty, "(none)")
		End Sub

		Protected Overrides ReadOnly Property DropdownFieldName() As String
			Get
				Return CustomReportTemplateCell.Fields.Related_Table_Data.ToString()
			End Get
		End Property

	End Class

	Partial Public Class DropdownRelatedFieldDataBase
		Inherits DropdownDataCellField(Of String)

		''' <summary>
		''' Holds a table name set by the caller; BuildCustomDropdown_AddData in this class does not
		''' read it.
		''' </summary>
		Public Property RelatedTableData As String
			Get
				Return m_relatedTableData
			End Get
			Set(value As String)
				m_relatedTableData = value
			End Set
		End Property

		Protected Overrides Sub BuildCustomDropdown_AddData()
			Me.BuildCustomDropdown__AddRow(String.Empty, "(none)")
		End Sub

		Protected Overrides ReadOnly Property DropdownFieldName() As String
			Get
				Return CustomReportTemplateCell.Fields.Related_Field_Data.ToString()
			End Get
		End Property

	End Class

    ''' <summary>
    ''' Member names double as column names through ToString. Only the members from GUID through
    ''' Wrap_Text are added as columns in GetFields.
    ''' </summary>
    Public Enum Fields
        GUID
        CustomReportTemplateGUID
        RowGUID
        ColumnGUID
        Cell_Text
        Data_Position
        Data_Category
        Special_Data_Value
        Related_Table_Data
        Related_Field_Data
        WorkOrderCustomFieldGUID
        Data_Aggregate_Option
        Bottom_Border_Style
        Right_Border_Style
        Multiply_By
        Font_Size
        Font_Bold
        Font_Italic
        Font_Underline
        Wrap_Text
        DataAggregateOption
        RelatedTableGUID
        RelatedFieldGUID
        SpecialDataValue
    End Enum
End Class
End Namespace
