' Defines the schema for a table whose rows map one column of a vendor media import file to a
' target field. Each row identifies the column by its position and name, and may point to an
' equipment or service type, main record and item. Field definitions are built into m_DbFields on
' the first read of DBFields. Fn, DBFieldItem and SQLJoin all resolve names through that
' collection, so every other member depends on it. The constraint, foreign key and index methods
' each receive the DataSet being built and find this table by TableName. RelateToGuid and
' GUIDRelationship let other schema classes reference this table, and DropdownColumn lists one
' template's columns ordered by import position.
Imports Unique.Utilities
Imports Unique.Utilities.Search

Namespace Schema
#Region "Database Table: VendorMediaImportTemplateColumns"

    Partial Public Class VendorMediaImportTemplateColumn
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' Each entry pairs a former field name with the current name that Fields gives, so stored
        ''' data under the old names can be matched to the present fields.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lstChanges As New List(Of Utility.ChangeSchemaItem)

            ' Unlike the three entries below, this one uses the ChangeSchemaItem constructor
            ' rather than the RenamedField helper.
            lstChanges.Add(New Utility.ChangeSchemaItem("CAIRS_Related_Column_Name", Fields.Related_Column_Name.ToString, New Date(2011, 5, 4)))
            lstChanges.Add(Utility.ChangeSchemaItem.RenamedField("BillableCostTypeGUID", Fields.EquipmentServiceTypeGUID.ToString, New Date(2021, 11, 4)))
            lstChanges.Add(Utility.ChangeSchemaItem.RenamedField("BillableCostGUID", Fields.EquipmentServiceMainGUID.ToString, New Date(2021, 11, 4)))
            lstChanges.Add(Utility.ChangeSchemaItem.RenamedField("BillableItemGUID", Fields.EquipmentServiceItemGUID.ToString, New Date(2021, 11, 4)))

            Return lstChanges
        End Function

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProp As New Unique.Meta.DBSchema.MetaSchemaProperties
            MetaProp.ActionClass.Add("BillingAccount")
            MetaProp.ActionClass.Add("VendorInvoice")
            Return MetaProp
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            ' Assigns m_DbFields directly as well as returning it, so the assignment in DBFields
            ' stores this same collection.
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.VendorMediaImportTemplateGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.empty, Nothing, , , "Related Vendor Media Import Template."))
            ' Required Short; together with the template GUID it must be unique, as set in
            ' CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.Import_Column_Index.ToString, True, GetType(Short), 0, DbFieldDefault.empty, Nothing, , , "The index position of the column to import in the vendor media file."))
            m_DbFields.Add(New DBField(TableName, Fields.Import_Column_Name.ToString, False, GetType(String), 250, DbFieldDefault.empty, Nothing, , , "The name of the column in the vendor media file."))
            m_DbFields.Add(New DBField(TableName, Fields.Alternate_Name.ToString, False, GetType(String), 250, DbFieldDefault.empty, Nothing, , , "An alternate name for a column that may better describe what is in a specific column."))
            ' Allows 256 characters, while the other name fields allow 250.
            m_DbFields.Add(New DBField(TableName, Fields.Related_Column_Name.ToString, False, GetType(String), 256, DbFieldDefault.empty, Nothing, , , "The name of the field that will accept this import data in cairs.net."))
            m_DbFields.Add(New DBField(TableName, Fields.Mask.ToString, False, GetType(String), 100, DbFieldDefault.empty, Nothing, , , "Mask is used to modify the data coming from the import source."))
            m_DbFields.Add(New DBField(TableName, Fields.EquipmentServiceTypeGUID.ToString, False, GetType(Guid), , DbFieldDefault.empty, Nothing, , , "The equipment or service type that this column relates to, if any."))

            ' The main-record dropdown is filtered by the value chosen in
            ' EquipmentServiceTypeGUID, and the item dropdown below is filtered by
            ' EquipmentServiceMainGUID, which gives a type, then main record, then item chain.
            Dim DropdownInfoSType = New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.FilterByOtherFields, {Fields.EquipmentServiceTypeGUID.ToString})
            m_DbFields.Add(New DBField(TableName, Fields.EquipmentServiceMainGUID.ToString, False, GetType(Guid), , DbFieldDefault.empty, Nothing, , , "The equipment or service that this column relates to, if any.", False, Nothing, True, DropdownInfoSType))

            Dim DropdownInfoBCost = New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.FilterByOtherFields, {Fields.EquipmentServiceMainGUID.ToString})
            m_DbFields.Add(New DBField(TableName, Fields.EquipmentServiceItemGUID.ToString, False, GetType(Guid), , DbFieldDefault.empty, Nothing, , , "The equipment or service item that this column relates to, if any.", False, Nothing, True, DropdownInfoBCost))

            m_DbFields.Add(New DBField(TableName, Fields.Default_Value_If_Empty.ToString, False, GetType(String), 30, DbFieldDefault.empty, Nothing, , , "If the imported data is missing, this is the default value."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Built once, then the same collection is returned on every later read.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The second constraint stops one template from holding two columns at the same index.
            ' For example, index 3 twice under one template is rejected, while index 3 under two
            ' different templates is allowed.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.VendorMediaImportTemplateGUID), (Fn(Fields.Import_Column_Index))})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Deleting or updating a template cascades to its columns. The three equipment and
            ' service references use Rule.None, so changes to those parents are not carried into
            ' this table.
            VendorMediaImportTemplate.RelateToGuid(dsNew, TableName, Fn(Fields.VendorMediaImportTemplateGUID), Rule.Cascade, Rule.Cascade)
            EquipmentServiceType.RelateToEquipmentServiceType(dsNew, TableName, Fn(Fields.EquipmentServiceTypeGUID), Rule.None, Rule.None)
            EquipmentServiceMain.RelateToBillableCost(dsNew, TableName, Fn(Fields.EquipmentServiceMainGUID), Rule.None, Rule.None)
            EquipmentServiceItem.RelateToEquipmentServiceItemGUID(dsNew, TableName, Fn(Fields.EquipmentServiceItemGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' One non-unique index is created for each foreign key column.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.VendorMediaImportTemplateGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.EquipmentServiceTypeGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.EquipmentServiceMainGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.EquipmentServiceItemGUID)})
        End Sub

        ''' <summary>
        ''' Default property, so an instance can be indexed as obj(Fields.Mask). The lookup uses the
        ''' enum member's name, so only members that GetFields adds have a field to find.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField

            Get
                Return Me.DBFields(WhichField.ToString)
            End Get

        End Property

        ''' <summary>
        ''' Returns the field's PermName rather than the enum name. For example, Fn(Fields.Mask,
        ''' True) gives TableName &amp; "." &amp; the Mask PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim FieldName As String

                FieldName = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    FieldName = Me.TableName & "." & FieldName
                End If

                Return FieldName
            End Get
        End Property

        ''' <summary>
        ''' This returns text of the form Table.Field&lt;Operator&gt;Value, with Value appended exactly as passed.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            ' For example, SQLJoin(Fields.GUID, "=", "@id") gives the table name, a dot, the GUID
            ' PermName, then "=@id". No spaces or quoting are added.
            SQLJoin = Fn(WhichField, True) & [Operator] & Value

        End Function
        Public ReadOnly Property Description As String
            Get
                Return "Describes which columns in a vendor media file relate to which columns in cairs.net"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_RelatedGuidFieldName As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            ' A new instance is created only to read TableName and the GUID column name. The key
            ' runs from p_RelatedGuidFieldName in p_TableToRelate to this table's GUID.
            Dim ClsTable As New VendorMediaImportTemplateColumn
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, ClsTable.TableName, p_RelatedGuidFieldName, ClsTable.Fn(VendorMediaImportTemplateColumn.Fields.GUID), DeleteRule, String.Empty, UpdateRule)
        End Sub
        ''' <summary>
        ''' Lookup shows a row by its import name, alternate name and index. alternateName becomes
        ''' the translated field name; VendorMediaImportTemplateRowFilter passes "Search_Column".
        ''' </summary>
        Friend Overloads Shared Function GUIDRelationship(ByVal alternateName As String) As DBField.SchemaRelationship
            Dim ClsTable As New VendorMediaImportTemplateColumn
            'We will NOT have Codes added to the lookup from this table.
            Dim aSR As New DBField.SchemaRelationship(ClsTable, VendorMediaImportTemplateColumn.Fields.GUID.ToString, New String() {
                                                      VendorMediaImportTemplateColumn.Fields.Import_Column_Name.ToString,
                                                      VendorMediaImportTemplateColumn.Fields.Alternate_Name.ToString,
                                                      VendorMediaImportTemplateColumn.Fields.Import_Column_Index.ToString})
            aSR.CustomTranslatedFieldName = alternateName
            Return aSR
        End Function
        Friend Class DropdownColumn
            Inherits DBField.DropdownManagerClass

            Public Sub New()
                ' Marks this manager as supplying its own list through CustomDropdown.
                m_hasCustomDropdown = True
            End Sub

            ''' <summary>
            ''' Builds a query for the columns of a single template and runs it through
            ''' dropArgs.FillTablePointer.
            ''' </summary>
            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
                Dim FillTableArgs = New DBField.DropdownManagerClass.FillTableArgs
                Dim importTemplateColumn = New VendorMediaImportTemplateColumn()

                FillTableArgs.OrderByClause = " ORDER BY " & importTemplateColumn.Fn(VendorMediaImportTemplateColumn.Fields.Import_Column_Index)

                Dim vendorMediaImportTemplateGUIDFieldName As String = importTemplateColumn.Fn(VendorMediaImportTemplateColumn.Fields.VendorMediaImportTemplateGUID, False)
                Dim vendorMediaImportTemplateGUID As Guid

                ' Uses the template GUID field from the model state when present; otherwise it
                ' takes the record's own "GUID" entry. Either value must be a boxed Guid for
                ' DirectCast to succeed.
                If dropArgs.ModelState.HashTable.Contains(vendorMediaImportTemplateGUIDFieldName) Then
                    vendorMediaImportTemplateGUID = DirectCast(dropArgs.ModelState.HashTable(vendorMediaImportTemplateGUIDFieldName), Guid)
                Else
                    vendorMediaImportTemplateGUID = DirectCast(dropArgs.ModelState.HashTable("GUID"), Guid)
                End If

                Dim searchGroup = New Group(SearchOperator.[AND])
                ' Restricts the result to rows whose template GUID equals the chosen value, passed
                ' as DbType.Guid.
                searchGroup.AddItemToSearch(New Item(vendorMediaImportTemplateGUIDFieldName, "=", vendorMediaImportTemplateGUID, DbType.Guid))
                FillTableArgs.SearchGroup = searchGroup

                Dim aliasColumn As String = importTemplateColumn.Fn(VendorMediaImportTemplateColumn.Fields.Alternate_Name)
                Dim columnName As String = importTemplateColumn.Fn(VendorMediaImportTemplateColumn.Fields.Import_Column_Name)

                ' Name shows Alternate_Name when it is not NULL and Import_Column_Name otherwise.
                ' For example, a row named "Amt" with no alternate shows "Amt". The CASE tests
                ' only for NULL, so an empty alternate name shows as empty.
                FillTableArgs.SelectFromClause = "SELECT " + importTemplateColumn.Fn(VendorMediaImportTemplateColumn.Fields.GUID) + ",CASE WHEN " + aliasColumn + " IS NULL THEN " + columnName + " ELSE " + aliasColumn + " END AS Name," + importTemplateColumn.Fn(VendorMediaImportTemplateColumn.Fields.Import_Column_Index) + " FROM " + importTemplateColumn.TableName
                FillTableArgs.SourceTableName = importTemplateColumn.TableName
                Dim dt = dropArgs.FillTablePointer.Invoke(FillTableArgs)

                ' Index 1 is the Name column, because it is the second item in the SELECT list.
                ' Reordering that list would caption the wrong column.
                dt.Columns(1).Caption = "Column"

                Return dt
            End Function
        End Class
        ''' <summary>
        ''' Member names are turned into field names through ToString throughout the class, so
        ''' renaming a member changes which field it looks up.
        ''' </summary>
        Public Enum Fields
            Related_Column_Name
            EquipmentServiceTypeGUID
            EquipmentServiceMainGUID
            EquipmentServiceItemGUID
            GUID
            VendorMediaImportTemplateGUID
            Import_Column_Index
            Import_Column_Name
            Alternate_Name
            Mask
            Default_Value_If_Empty
            ColumnIndex
            CairsRelatedColumnName
            ImportedColumnName
            BillableCostTypeGUID
            BillableCostGUID
            BillableItemGUID
            BillableDescription
            BillableID
            VendorPartNumber
        End Enum
    End Class

#End Region

End Namespace
