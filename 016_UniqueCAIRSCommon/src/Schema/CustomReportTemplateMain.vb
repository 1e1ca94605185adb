' Defines the parent table for custom report templates: one record per template, holding a GUID
' key, a name, a description, the system the template is for and two reporting options. As in the
' column and row schemas, the field definitions are created once, on the first read of DBFields,
' and are looked up by enum name through DBFieldItem and Fn. Its table constraints make the GUID
' unique and make the pair of System_ID and Report_Template_Name unique. It adds no foreign keys
' or indexes of its own. Instead, its Shared RelateToGUID lets CustomReportTemplateColumn and
' CustomReportTemplateRow point their template-GUID fields at this table's GUID.
Option Strict On
Option Explicit On
Option Infer Off

Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.CentralData.Schema

Namespace Schema

	''' --------------------------------------------------------------------------------------------
	''' <summary>
	''' Keeps track of user-defined custom report templates by system.
	''' </summary>
	''' ----------------------------------------------------------------------------------------------------
	Partial Public Class CustomReportTemplateMain

		Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

		''' <summary>
		''' Gets a SchemaBase.MetaSchemaProperties object containing class-specific information
		''' about the schema.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			' Returns a new object on each call, with the same action class that the column and
			' row schemas add.
			Dim sProperties As New Meta.DBSchema.MetaSchemaProperties()
			sProperties.ActionClass.Add("CustomReportTemplate")
			Return sProperties
		End Function

		''' --------------------------------------------------------------------------------------------
		''' <summary>
		''' Defines cairs.net table name
		''' </summary>
		''' ----------------------------------------------------------------------------------------------------
		Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		''' --------------------------------------------------------------------------------------------
		''' <summary>
		''' Defines cairs.net fields used in this table.
		''' </summary>
		''' ----------------------------------------------------------------------------------------------------
		Private Function GetFields() As DBFieldCollection

			' The cache is set here as well as in DBFields, so a second call replaces the
			' collection instead of adding to it.
			m_DbFields = New DBFieldCollection()

			' This is the key field that every foreign key made through RelateToGUID targets.
			Dim newID As DBField = New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid))
			m_DbFields.Add(newID)

			' This field, together with System_ID, forms the second unique constraint set up in
			' CreateTableConstraints.
			Dim this_field_Name As New DBField(TableName, Fields.Report_Template_Name.ToString, True, GetType(String), 50, DbFieldDefault.DefaultForDataType)
			this_field_Name.FieldDescription = "The name of the report template."
			m_DbFields.Add(this_field_Name)

			Dim newDesc As DBField = New DBField(TableName, Fields.Description.ToString, False, GetType(String), 255, DbFieldDefault.DefaultForDataType)
			newDesc.FieldDescription = "A brief description of the report template."
			m_DbFields.Add(newDesc)

			' Int16 matches the Short base type of the SystemID enum, which is handed to the
			' dropdown manager, so the stored numbers line up with that enum's values, for example
			' 0 for Orders_And_Troubles.
			Dim newSystemID As New DBField(TableName, Fields.System_ID.ToString, True, GetType(Int16), , DbFieldDefault.DefaultForDataType)
			newSystemID.FieldDescription = "The system within cairs.net that the report template is for."
			newSystemID.DropdownManager = New DBField.DropdownManagerClass(GetType(SystemID))
			m_DbFields.Add(newSystemID)

			' This is the only field here whose default is given as DbDefault rather than
			' DefaultForDataType.
			Dim newSpc As DBField = New DBField(TableName, Fields.Page_Report_When_Out_Of_Space.ToString, True, GetType(Boolean), , DbFieldDefault.DbDefault)
			newSpc.FieldDescription = "If there is no more space to shrink rows, then a new page will be generated below the current page within the current sheet.  The current grid size is assumed to be one page so if the grid page size is not correct, then paging will not be accurate."
			m_DbFields.Add(newSpc)

			' The value is stored as a Byte, while its dropdown choices come from the
			' DataFillBehavior enum of CustomReportTemplateCell, with loose binding switched on.
			Dim newTopLevelFillBehavior As DBField = New DBField(TableName, Fields.Top_Level_Data_Fill_Behavior.ToString, False, GetType(Byte), , DbFieldDefault.DefaultForDataType)
			newTopLevelFillBehavior.FieldDescription = "Determines how data gets filled into the report for the primary data for this report."
			newTopLevelFillBehavior.DropdownManager = New DBField.DropdownManagerClass(GetType(Unique.CAIRS.Common.Schema.CustomReportTemplateCell.DataFillBehavior))
			newTopLevelFillBehavior.DropdownLooseBinding = True
			m_DbFields.Add(newTopLevelFillBehavior)

			Return m_DbFields

		End Function

		''' --------------------------------------------------------------------------------------------
		''' <summary>
		''' Initializes the DBFields for this table.
		''' </summary>
		''' ----------------------------------------------------------------------------------------------------
		Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
			Get
				' On the first read this builds the collection through GetFields; later reads
				' return the same instance.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property

		''' --------------------------------------------------------------------------------------------
		''' <summary>
		''' Creates presentation layer constraints.
		''' </summary>
		''' ----------------------------------------------------------------------------------------------------
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

			' dsNew must already contain a table named TableName; otherwise dsNew.Tables returns
			' Nothing.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
				New String() {Fn(Fields.GUID)})


			' The constraint spans two columns, so a template name only has to be unique within
			' its system. Two templates both named X under System_ID 0 conflict, while X under
			' System_ID 0 and X under System_ID 1 do not.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
				New String() {Fn(Fields.System_ID), Fn(Fields.Report_Template_Name)})

		End Sub

		''' --------------------------------------------------------------------------------------------
		''' <summary>
		''' Creates foreign key constraints.
		''' </summary>
		''' ----------------------------------------------------------------------------------------------------
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

		End Sub

		''' <summary>
		''' No index is added for this table. The child schemas index their template-GUID field
		''' together with their position field.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

		End Sub

		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				' Looks the field up by the enum member's name, the same string GetFields used
				' when it created the field.
				Return DBFields(WhichField.ToString())
			End Get
		End Property

		''' <summary>
		''' Returns PermName. With IncludeTableInName set, a table T and a PermName P give "T.P".
		''' </summary>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String

			Get
				Dim fld As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					fld = TableName & "." & fld
				End If
				Return fld
			End Get

		End Property

		''' --------------------------------------------------------------------------------------------
		''' <summary>
		''' A user-friendly description of this record type.
		''' </summary>
		''' ----------------------------------------------------------------------------------------------------
		Public ReadOnly Property Description() As String
			Get
				Return "Keeps track of user-defined custom report templates by system."
			End Get
		End Property

		''' --------------------------------------------------------------------------------------------
		''' <summary>
		''' Determines if the data in this table should be shown to the user in Reports and eHelp lists.
		''' </summary>
		''' ----------------------------------------------------------------------------------------------------
		Public ReadOnly Property VisibleToUser() As Boolean
			Get
				' Of the three template schemas, only this one returns True; the column and row
				' schemas return False.
				Return True
			End Get
		End Property

		Friend Overloads Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, _
			ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

			' TableName and Fn are instance members, so this Shared method creates a temporary
			' instance to reach them.
			Dim objTempParentID As New CustomReportTemplateMain()

			' CustomReportTemplateColumn and CustomReportTemplateRow call this with their own
			' table and CustomReportTemplateGUID field and with Cascade for both rules, so
			' removing a template in the DataSet also removes its columns and rows.
			Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objTempParentID.TableName, p_GUIDFieldToRelate, _
				objTempParentID.Fn(CustomReportTemplateMain.Fields.GUID), DeleteRule, "", UpdateRule)

		End Sub

		Friend Overloads Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship

			Dim objTempParentID As New CustomReportTemplateMain()

			' GUID is the key and Report_Template_Name is the extra name; both are passed as enum
			' names rather than as PermName values.
			Return New Utilities.DBField.SchemaRelationship(objTempParentID, CustomReportTemplateMain.Fields.GUID.ToString, _
				New String() {CustomReportTemplateMain.Fields.Report_Template_Name.ToString})

		End Function

		''' <summary>
		''' The member names are the keys GetFields gives each field, so renaming a member renames
		''' the field key that DBFieldItem and Fn depend on.
		''' </summary>
		Public Enum Fields
		    GUID
		    Report_Template_Name
		    Description
		    System_ID
		    Page_Report_When_Out_Of_Space
		    Top_Level_Data_Fill_Behavior
		    Type
		    Header_Last_First_Page
		    Display_Option
		End Enum
		''' <summary>
		''' The system a report template is for, stored in System_ID; the values of Unique.DTO.Table.CustomReportTemplateMain.SystemID.
		''' </summary>
		Public Enum SystemID As Short
			''' <summary>
			''' This is the only value defined. System_ID is an Int16 field, though, so it can hold
			''' other numbers as well.
			''' </summary>
			Orders_And_Troubles = 0
		End Enum
	End Class

End Namespace
