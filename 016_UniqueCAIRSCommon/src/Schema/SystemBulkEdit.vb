' Defines the schema of a table that records each bulk edit: which field was changed, the new
' value (and key when the field is a dropdown), the menu it ran from, how many records it touched,
' who started it, its progress status and the JSON menu data used for reporting. Columns are built
' lazily through DBFields and cached in m_DbFields, and Fn maps Fields members to column names.
' The table declares no foreign keys of its own; other schema classes link to it through
' RelateToGUID, such as the BulkEditDataChangeAssoc join table.
Imports Unique.Utilities
Imports Unique.Cairs.API
Imports Unique.CUtil
Imports Unique.CUtil.Math
Imports Unique.Meta.DBSchema
Imports Unique.Meta.CutilCompare
Imports Newtonsoft.Json.Linq
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CUtil.APIHelper
Imports Unique.Meta

Namespace Schema

	''' <summary>SystemBulkEdit schema class</summary>
	Partial Public Class SystemBulkEdit
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition


#Region "Metadata Properties"
		''' <summary>
		''' Flags the table as a system table under the SystemMetadataMain action class, returning a
		''' fresh properties object on each call.
		''' </summary>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim oRet As New MetaSchemaProperties
			oRet.IsSystemTable = True
			oRet.ActionClass.Add("SystemMetadataMain")
			Return oRet
		End Function

		Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property


#End Region

#Region "Field Properties"
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			'--Standard Fields--
			m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, 0))
			' Required, limited to 255 characters.
			m_DbFields.Add(New DBField(TableName, Fields.FieldName.ToString, True, GetType(String), 255, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "The field being updated."))
			'--If it has a guid avlue(If its a dropdown field then this value comes in GUID format so converting it to strip out the unnecessary GUID information)--
			m_DbFields.Add(New DBField(TableName, Fields.NewKey.ToString, False, GetType(String), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "The GUID value if this is a dropdown field."))
			m_DbFields.Add(New DBField(TableName, Fields.NewValue.ToString, True, GetType(String), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "The new value of this field."))
			m_DbFields.Add(New DBField(TableName, Fields.MenuKey.ToString, True, GetType(String), 255, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Menu where this change occurred"))
			' Integer column holding the count of affected records.
			m_DbFields.Add(New DBField(TableName, Fields.TotalRecords.ToString, True, GetType(Integer), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Total numbeer of records affected."))
			m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "The user that initiated this edit."))
			' Optional; rows with no root record leave it empty.
			m_DbFields.Add(New DBField(TableName, Fields.RootGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "The root record GUID if there is one."))
			' Byte status with no dropdown enum attached, so its values are interpreted only by
			' code that reads the column.
			m_DbFields.Add(New DBField(TableName, Fields.Status.ToString, True, GetType(Byte), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Tracks the status of the Bulk Edit progress."))
			' Required and declared with length 0, like NewValue and AdditionalInfo, unlike the
			' 255-limited FieldName and MenuKey.
			m_DbFields.Add(New DBField(TableName, Fields.MenuData.ToString, True, GetType(String), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "JSON data for generating the report."))
			m_DbFields.Add(New DBField(TableName, Fields.AdditionalInfo.ToString, False, GetType(String), 0, DbFieldDefault.AppHardCoded, Nothing, Nothing, 0, "Any additional information about the Bulk Edit."))
			Return m_DbFields
		End Function
		Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If
				Return m_DbFields
			End Get
		End Property
#End Region

#Region "Foreign Key Relationships, Unique Constraints, and Indexes"
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			' GUID is the only unique constraint; the same field, value and menu can be
			' bulk-edited many times.
			ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
		End Sub

		''' <summary>
		''' Left empty because this table is only the parent side of its relationships.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub

#End Region

#Region "Column Helper Properties"
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DBFields.Item(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim fldnm As String = WhichField.ToString
				If IncludeTableInName Then
					Return TableName & "." & fldnm
				End If
				Return fldnm
			End Get
		End Property

		Public ReadOnly Property Description As String
			Get
				Return "Contains Bulk Edit that have occurred."
			End Get
		End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property
#End Region

		''' <summary>
		''' Builds a temporary SystemBulkEdit only to read its TableName and GUID column name, then
		''' makes the named child column a foreign key to that GUID with the caller's delete and
		''' update rules; the child table and this table must already be in p_dsNew.
		''' </summary>
		Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
			Dim oSchema As New SystemBulkEdit
			ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oSchema.TableName, p_GUIDFieldToRelate, oSchema.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
		End Sub

		''' <summary>
		''' Only member names are used, through ToString, so their order and numeric values do not
		''' affect the columns.
		''' </summary>
		Public Enum Fields
		    GUID
		    FieldName
		    NewKey
		    NewValue
		    MenuKey
		    TotalRecords
		    UserGUID
		    RootGUID
		    Status
		    MenuData
		    AdditionalInfo
		End Enum
	End Class
End Namespace
