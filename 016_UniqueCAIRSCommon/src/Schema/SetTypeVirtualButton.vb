' Describes the schema of a table that ties a set-type button to a set-type-by-switch-type row,
' under a button type and a virtual button number. DBFields builds the field list on first access
' and caches it. Fn returns the bare enum member name, optionally table-qualified, and every
' constraint, index and sync-field list is keyed by those names. The schema hooks add unique keys
' on GUID and on (SetTypeBySwitchTypeGUID, Button_Type, Virtual_Button_Number), foreign keys to
' both parent tables and a lookup index. Two nested dropdown managers fill the Button_Type and
' SetTypeButtonGUID pickers; the second queries the database through the fill callbacks the
' dropdown arguments supply.
Imports Unique.Framework.Switches.Model
Imports Unique.Utilities

Namespace Schema
	Partial Public Class SetTypeVirtualButton
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition

		''' <summary>
		''' Puts the table under the SetManagement action class and lists the two columns switch
		''' sync needs. The names come from Fn, so they match the enum spelling exactly.
		''' </summary>
		Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim metaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
			metaProps.ActionClass.Add("SetManagement")
			metaProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SetTypeButtonGUID))
			metaProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Virtual_Button_Number))
			Return metaProps
		End Function

#Region "Tables and Fields"
		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

#Region "Define Fields"
		Public Enum Fields
			GUID
			SetTypeButtonGUID
			SetTypeBySwitchTypeGUID
			Button_Type
			Virtual_Button_Number
			Group_Number
			button_column
		End Enum

#End Region


#Region "Define DBFields"
		''' <summary>
		''' Rebuilds the collection from scratch on each call. The Boolean after each field name is
		''' True for every field except button_column. SetTypeButtonGUID gets the custom GUID picker
		''' and Button_Type gets the button-type picker.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			Dim ddmTypeOf As New DropdownSetTypeButtonGUID()
			m_DbFields = New DBFieldCollection
			' GUID defaults to DbFieldDefault.NewGuid. It is the key that
			' RelateToSetTypeVirtualButtonGUID and GUIDRelationShip point other tables at.
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
			Dim dbf1 As New DBField(TableName, Fields.SetTypeButtonGUID.ToString, True, GetType(Guid), , , SetTypeButton.GUIDRelationShip, , , "Identifies the Set Type Physical Button.")
			dbf1.DropdownManager = ddmTypeOf
			dbf1.CustomDropDown = True
			m_DbFields.Add(dbf1)

			m_DbFields.Add(New DBField(TableName, Fields.SetTypeBySwitchTypeGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Set Type By Switch Type."))
			Dim dbf3 As New DBField(TableName, Fields.Button_Type.ToString, True, GetType(Byte), , , , , , "")
			dbf3.DropdownManager = SetTypeVirtualButton.DropdownManagerForButtonType
			m_DbFields.Add(dbf3)

			m_DbFields.Add(New DBField(TableName, Fields.Virtual_Button_Number.ToString, True, GetType(Int16), , , , , , "Provides the Virtual Button Number."))
			m_DbFields.Add(New DBField(TableName, Fields.Group_Number.ToString, True, GetType(Byte), , , , , , ""))
			m_DbFields.Add(New DBField(TableName, Fields.button_column.ToString, False, GetType(Byte), , , , , , "Column of the virtual button in its row (018 SetTypeBySwitchType sorts the buttons by it)."))

			Return m_DbFields
		End Function

		''' <summary>
		''' Builds the fields only on first read. GetFields also assigns m_DbFields itself, so later
		''' reads reuse the same collection.
		''' </summary>
		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If (m_DbFields Is Nothing) Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
			' Virtual button numbers are unique only per switch-type association and button type.
			' For example, rows (S, 1, 5) and (S, 2, 5) may both exist, but a second (S, 1, 5) is
			' rejected.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SetTypeBySwitchTypeGUID), Fn(Fields.Button_Type), Fn(Fields.Virtual_Button_Number)})
		End Sub

		Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			SetTypeBySwitchType.RelateToSetTypeBySwitchTypeGuid(dsNew, TableName, Fn(Fields.SetTypeBySwitchTypeGUID), System.Data.Rule.None, System.Data.Rule.None)
			' Button_Type is passed to the SetTypeButton relation helper as a further column name
			' alongside SetTypeButtonGUID.
			SetTypeButton.RelateToSetTypeButtonGuid(dsNew, TableName, Fn(Fields.SetTypeButtonGUID), System.Data.Rule.None, System.Data.Rule.None, Fn(Fields.Button_Type))
		End Sub

		Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
			' Indexes the same column pair that the SetTypeButton relation above uses.
			ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SetTypeButtonGUID), Fn(Fields.Button_Type)})
		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Returns the enum member name as the column name, so renaming an enum member renames the
		''' column everywhere it is used. With IncludeTableInName, the table is prefixed, as in
		''' TableName.Group_Number.
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
			Get
				Dim fnString As String = WhichField.ToString
				If (IncludeTableInName) Then fnString = TableName & "." & fnString
				Return fnString
			End Get
		End Property

		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Me.Fn(WhichField, True) + [Operator] + Value
		End Function
#End Region
#End Region

		''' <summary>
		''' Lets another table relate one of its columns to this table's GUID. A new instance
		''' supplies the table and key names.
		''' </summary>
		Friend Shared Sub RelateToSetTypeVirtualButtonGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_SetTypeVirtualButtonGUIDFieldToRelate As String, Optional ByVal deleteRule As Rule = Rule.None, Optional ByVal updateRule As Rule = Rule.None)
			Dim vbtn As New SetTypeVirtualButton
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, vbtn.TableName, p_SetTypeVirtualButtonGUIDFieldToRelate, vbtn.Fn(Fields.GUID), deleteRule, , updateRule)
		End Sub

		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				Return True
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Identifies the Set Type Button and establishes an association with the Switch Type.  In addition it provides the Virtual Button Number and provides the Button Feature the ability to be an Activator or an indicator."
			End Get
		End Property

		''' <summary>
		''' Relationship keyed on GUID, carrying Virtual_Button_Number as its extra column list.
		''' SetTypeVirtualButtonFeature's VirtualButtonGUID field uses it.
		''' </summary>
		Friend Shared Function GUIDRelationShip() As DBField.SchemaRelationship
			Dim set_type_vb_button As New SetTypeVirtualButton
			Return New DBField.SchemaRelationship(set_type_vb_button, Fields.GUID.ToString, New String() {Fields.Virtual_Button_Number.ToString})
		End Function

		Public Shared Function DropdownManagerForButtonType() As Unique.Utilities.DBField.DropdownManagerClass
			Return New DropdownButtonType
		End Function

		''' <summary>
		''' Supplies the Button_Type choices as byte values paired with captions.
		''' </summary>
		Friend Class DropdownButtonType
			Inherits Utilities.DBField.DropdownManagerClass

			Public Sub New()
				m_hasCustomDropdown = True
			End Sub


			Public Overrides Function CustomDropdown(ByVal dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As System.Data.DataTable
				Dim dtt As New Utility.DropdownTableStandard(dropArgs.DataColumnForDropdown,
															 GetType(Byte))
				Dim dt As DataTable = Helpers.Utility.GetDataTableFromSchema(dtt)

				' Only models with VirtualAllowed set are offered, so a button type that cannot be
				' virtual never appears. Values are converted to Byte to match the column type.
				For Each buttonModel As SetTypeButtonModel In SetTypeButtonModel.List
					If Not buttonModel.VirtualAllowed Then Continue For
					dtt.AddToTable(dt, CByte(buttonModel.ButtonType), buttonModel.Caption)
				Next
				Return dt
			End Function
		End Class

		''' <summary>
		''' Fills the SetTypeButtonGUID picker with the buttons of the set type that the edited
		''' row's switch-type association belongs to. When no set type can be found, it returns an
		''' empty table of the same shape.
		''' </summary>
		Friend Class DropdownSetTypeButtonGUID
			Inherits Utilities.DBField.DropdownManagerClass

			Public Sub New()
				m_hasCustomDropdown = True
			End Sub

			Public Overrides Function CustomDropdown(ByVal dropArgs As Unique.Utilities.DBField.CustomDropdownArgs) As System.Data.DataTable
				Dim set_type_button_tbl As New SetTypeButton
				Dim set_type_vb_btn_tbl As New SetTypeVirtualButton
				Dim selectStatement As String
				Dim dtDropDown As DataTable = Nothing
				Dim selectedSetTypeGUID As Guid = Guid.Empty
				Dim setTypeButtonGUID As Guid
				Dim setTypeBySwitchTypeGuidFieldName As String = set_type_vb_btn_tbl.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID)
				Dim setTypeGuidFieldName As String = set_type_button_tbl.Fn(SetTypeButton.Fields.SetTypeGUID)
				Dim isInsert As Boolean = False

				'Grab the value of the GUID being edited.
				Dim dtCurrentRow As DataTable
				' The edited row comes from the first table of a DataSet in model state, or else
				' from a DataTable there. A DataSet wins when both are present.
				If dropArgs.ModelState.HashTable("DataSet") IsNot Nothing Then
					dtCurrentRow = CType(dropArgs.ModelState.HashTable("DataSet"), DataSet).Tables(0)
				ElseIf dropArgs.ModelState.HashTable("DataTable") IsNot Nothing Then
					dtCurrentRow = CType(dropArgs.ModelState.HashTable("DataTable"), DataTable)
				Else
					dtCurrentRow = Nothing
				End If
				' The value read here is SetTypeBySwitchTypeGUID despite the variable name. When
				' the first row lacks it, a "GUID" entry in model state is used instead, and
				' Guid.Empty otherwise.
				If dtCurrentRow IsNot Nothing AndAlso dtCurrentRow.Rows IsNot Nothing AndAlso dtCurrentRow.Rows.Count > 0 AndAlso dtCurrentRow.Rows(0)(setTypeBySwitchTypeGuidFieldName) IsNot Nothing AndAlso Not dtCurrentRow.Rows(0)(setTypeBySwitchTypeGuidFieldName) Is DBNull.Value Then
					If dtCurrentRow.Rows.Count > 1 Then isInsert = True
					setTypeButtonGUID = CType(dtCurrentRow.Rows(0)(setTypeBySwitchTypeGuidFieldName), Guid)
				ElseIf dropArgs.ModelState.HashTable("GUID") IsNot Nothing AndAlso Not dropArgs.ModelState.HashTable("GUID") Is DBNull.Value Then
					setTypeButtonGUID = CType(dropArgs.ModelState.HashTable("GUID"), Guid)
				Else
					setTypeButtonGUID = Guid.Empty
				End If

				' Resolves the switch-type association to its set type. With Guid.Empty the lookup
				' is skipped and the schema-only branch runs.
				If setTypeButtonGUID <> Guid.Empty Then selectedSetTypeGUID = GetSetTypeGUID(setTypeButtonGUID, dropArgs)

				If selectedSetTypeGUID <> Guid.Empty Then
					Dim tableArgs As New DBField.DropdownManagerClass.FillTableArgs
					' Buttons are filtered to the resolved set type and ordered by type, then by
					' physical number.
					tableArgs.OrderByClause = " ORDER BY " + set_type_button_tbl.Fn(SetTypeButton.Fields.Button_Type) & "," & set_type_button_tbl.Fn(SetTypeButton.Fields.Physical_Button_Number)
					Dim searchGroup As New Utilities.Search.Group
					searchGroup.AddItemToSearch(New Utilities.Search.Item(setTypeGuidFieldName, "=", selectedSetTypeGUID, DbType.Guid, "", Search.SimpleSqlFunctionType.None))

					tableArgs.SearchGroup = searchGroup

					selectStatement = "SELECT " & set_type_button_tbl.Fn(SetTypeButton.Fields.GUID)
					selectStatement = selectStatement & "," & set_type_button_tbl.Fn(SetTypeButton.Fields.Physical_Button_Number)
					selectStatement = selectStatement & "," & set_type_button_tbl.Fn(SetTypeButton.Fields.Button_Type)
					selectStatement = selectStatement & " FROM " & set_type_button_tbl.TableName

					tableArgs.SelectFromClause = selectStatement
					tableArgs.SourceTableName = set_type_button_tbl.TableName

					dtDropDown = dropArgs.FillTablePointer(tableArgs)
					' Replaces dtDropDown with a reshaped table that adds a display name for each
					' button type.
					FixButtonTypeReferences(dtDropDown)
				Else
					' Without a set type, only the column schema is fetched. The picker is then
					' empty but still has the GUID, Physical_Button_Number and Button_Type
					' columns.
					Dim schemaArgs As New DBField.DropdownManagerClass.FillSchemaArgs

					selectStatement = "SELECT " & set_type_button_tbl.Fn(SetTypeButton.Fields.GUID)
					selectStatement = selectStatement & "," & set_type_button_tbl.Fn(SetTypeButton.Fields.Physical_Button_Number)
					selectStatement = selectStatement & "," & set_type_button_tbl.Fn(SetTypeButton.Fields.Button_Type)
					selectStatement = selectStatement & " FROM " & set_type_button_tbl.TableName

					schemaArgs.SelectFromClause = selectStatement
					schemaArgs.SourceTableName = set_type_button_tbl.TableName

					dtDropDown = dropArgs.FillTableSchemaPointer(schemaArgs)
				End If

				Return dtDropDown
			End Function

			''' <summary>
			''' Copies each row into a new table with columns GUID, Physical_Button_Number,
			''' Button_Type_Name and Button_Type, in that order. The new table is swapped in through
			''' the ByRef parameter, so the caller's variable ends up pointing at it.
			''' </summary>
			Private Sub FixButtonTypeReferences(ByRef dtDropDown As DataTable)
				'This method converts the Set_Type_Button_Type values to the Button_Type values. 
				Dim stb As New SetTypeButton

				Dim dt As New DataTable
				Dim setTypeButtonGuidColumn As DataColumn = dt.Columns.Add(stb.Fn(SetTypeButton.Fields.GUID), GetType(Guid))
				Dim physicalButtonNumberColumn As DataColumn = dt.Columns.Add(stb.Fn(SetTypeButton.Fields.Physical_Button_Number), GetType(Byte))
				Dim buttonTypeNameColumn As DataColumn = dt.Columns.Add(stb.Fn(SetTypeButton.Fields.Button_Type) & "_Name", GetType(String))
				Dim buttonTypeColumn As DataColumn = dt.Columns.Add(stb.Fn(SetTypeButton.Fields.Button_Type), GetType(Byte))

				For Each dr As DataRow In dtDropDown.Rows
					Dim newDr As DataRow = dt.NewRow()
					newDr(setTypeButtonGuidColumn) = dr(stb.Fn(SetTypeButton.Fields.GUID))
					newDr(physicalButtonNumberColumn) = dr(stb.Fn(SetTypeButton.Fields.Physical_Button_Number))
					Dim buttonType As Byte = CByte(dr(stb.Fn(SetTypeButton.Fields.Button_Type)))
					newDr(buttonTypeColumn) = buttonType
					' The byte is cast to the ButtonType enum and its member name is formatted for
					' display. A value with no matching member turns into its digits.
					Dim buttonTypeName As String = StringManip.FormatVariableNameForDisplay(CType(buttonType, DTO.Table.SetTypeButton.ButtonType).ToString)
					newDr(buttonTypeNameColumn) = buttonTypeName
					dt.Rows.Add(newDr)
				Next
				dtDropDown = dt
			End Sub

			''' <summary>
			''' Looks up SetTypeGUID for one SetTypeBySwitchType row by its GUID and returns the
			''' first column of the first result row. It expects that row to exist.
			''' </summary>
			Private Overloads Function GetSetTypeGUID(
			 ByVal setTypeBySwitchTypeGUID As Guid,
			 ByVal dropArgs As Unique.Utilities.DBField.CustomDropdownArgs
			 ) As Guid

				Dim tableArgs As New DBField.DropdownManagerClass.FillTableArgs
				Dim selectStatement As String

				Dim ssbst_schema As New SetTypeBySwitchType
				Dim ssbstGUIDFieldName As String = ssbst_schema.Fn(SetTypeBySwitchType.Fields.GUID)
				Dim searchGroup As New Utilities.Search.Group
				searchGroup.AddItemToSearch(
						 New Utilities.Search.Item(
								ssbstGUIDFieldName,
								"=",
								setTypeBySwitchTypeGUID,
								DbType.Guid,
								"",
								Search.SimpleSqlFunctionType.None
								)
						)
				tableArgs.SearchGroup = searchGroup

				selectStatement = "SELECT " & ssbst_schema.Fn(SetTypeBySwitchType.Fields.SetTypeGUID)
				selectStatement = selectStatement & " FROM " & ssbst_schema.TableName

				tableArgs.SelectFromClause = selectStatement
				tableArgs.SourceTableName = ssbst_schema.TableName
				Dim dtSetTypeBySwitchType As DataTable = dropArgs.FillTablePointer(tableArgs)
				Dim row As DataRow = dtSetTypeBySwitchType.Rows(0)
				Dim setTypeGUID As Guid = CType(row(0), Guid)
				Return setTypeGUID
			End Function
		End Class


	End Class
End Namespace
