' Defines the table that holds alternate column mappings for a vendor media import template row
' filter. For one filter and one template column, it records a target column name, a mask and
' optional equipment or service references. GetFields, cached by DBFields, declares the fields;
' the equipment service main and item fields are each filtered by the value of the field before
' them. GetChanges records renamed columns, and the DataSet methods add uniqueness rules, five
' foreign keys and matching indexes.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
    Partial Public Class VendorMediaImportTemplateRowFilterAlternateMapping
           Implements IClsDatabaseSchema
          Implements Utilities.IClsDataDefinition
          Implements IClsChangedSchema

#Region "IClsDatabaseSchema"
          Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
               GetMetaProperties = New MetaSchemaProperties()
               GetMetaProperties.ActionClass.Add(StoredProcs.ActionClasses.BillingAccount.ToString())
               GetMetaProperties.ActionClass.Add(StoredProcs.ActionClasses.VendorInvoice.ToString())
          End Function

          ''' <summary>
          ''' Each entry pairs a former column name with the current Fields name and a date. The
          ''' three billing renames share one date and map, in order, to the type, main and item
          ''' fields.
          ''' </summary>
          Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
               GetChanges = New List(Of Utility.ChangeSchemaItem)
               ' Uses the plain constructor with old name, new name and date, while the later
               ' entries go through RenamedField.
               GetChanges.Add(New Utility.ChangeSchemaItem("CAIRS_Related_Column_Name", Fields.Related_Column_Name.ToString, New Date(2006, 2, 3)))

               ' renamed the billing fields in the mapping to be equipmentservice
               GetChanges.Add(Utility.ChangeSchemaItem.RenamedField("BillableCostTypeGUID", Fields.EquipmentServiceTypeGUID.ToString, New Date(2020, 5, 4)))
               GetChanges.Add(Utility.ChangeSchemaItem.RenamedField("BillableCostGUID", Fields.EquipmentServiceMainGUID.ToString, New Date(2020, 5, 4)))
               GetChanges.Add(Utility.ChangeSchemaItem.RenamedField("BillableItemGUID", Fields.EquipmentServiceItemGUID.ToString, New Date(2020, 5, 4)))
          End Function

          Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
               Get
                    Return TblName
               End Get
          End Property

          Private Function GetFields() As Utilities.DBFieldCollection
               m_DbFields = New Utilities.DBFieldCollection

               m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
               ' No schema relationship is set on the row filter reference here; its foreign key
               ' is created in CreateForeignKeyConstraints with cascading rules.
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.VendorMediaImportTemplateRowFilterGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The filter that this alternate mapping relates to."))
               ' The column reference gets both a relationship from
               ' VendorMediaImportTemplateColumn.GUIDRelationship, called with "Column_To_Map",
               ' and a new DropdownColumn instance for its choices.
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.VendorMediaImportTemplateColumnGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_schemaRelationship:=VendorMediaImportTemplateColumn.GUIDRelationship("Column_To_Map"), p_fieldDescription:="The column that needs alternate mapping.", p_dropdownClass:=New VendorMediaImportTemplateColumn.DropdownColumn))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.Related_Column_Name.ToString, False, GetType(String), 256, Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The name of the field that will accept this import data in cairs.net."))
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.Mask.ToString, False, GetType(String), 100, Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="Mask is used to modify the data coming from the import source."))

               ' First link of an optional chain: type, then main, then item. Each link is
               ' declared as a Guid with the same RelationshipInsert default.
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.EquipmentServiceTypeGUID.ToString, False, GetType(Guid), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The equipment or service type that this column relates to, if any."))

               ' FilterType.Value with EquipmentServiceTypeGUID ties the main field's relationship
               ' filter to that field's value in the same row, so the main choice depends on the
               ' type chosen.
               Dim dbRelationshipFilter As New Utilities.DBField.SchemaRelationshipFilter(Utilities.DBField.SchemaRelationshipFilter.FilterType.Value, Fields.EquipmentServiceTypeGUID.ToString)
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.EquipmentServiceMainGUID.ToString, False, GetType(Guid), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The equipment or service that this column relates to, if any.", p_schemaRelationshipFilter:=dbRelationshipFilter))

               ' A new filter object is created, so the one already passed to the main field is
               ' not altered. The item field is then filtered by the main field's value.
               dbRelationshipFilter = New Utilities.DBField.SchemaRelationshipFilter(Utilities.DBField.SchemaRelationshipFilter.FilterType.Value, Fields.EquipmentServiceMainGUID.ToString)
               m_DbFields.Add(New Utilities.DBField(TableName, Fields.EquipmentServiceItemGUID.ToString, False, GetType(Guid), p_fieldDefaultValue:=Utilities.DbFieldDefault.RelationshipInsert, p_fieldDescription:="The equipment or service item that this column relates to, if any.", p_schemaRelationshipFilter:=dbRelationshipFilter))

               Return m_DbFields
          End Function

          ''' <summary>
          ''' GetFields runs only while m_DbFields is Nothing; after that, every caller shares the
          ''' same collection.
          ''' </summary>
          Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
               Get
                    If m_DbFields Is Nothing Then
                         m_DbFields = GetFields()
                    End If

                    Return m_DbFields
               End Get
          End Property

          Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
               ' A row filter can map a given template column only once; GUID is also unique on
               ' its own.
               ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportTemplateRowFilterGUID), Fn(Fields.VendorMediaImportTemplateColumnGUID))
               ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
          End Sub

          Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
               ' Cascade removes or updates mappings along with their row filter. The other four
               ' links use Rule.None, so changes to a column or to an equipment service row take
               ' no action on these rows.
               VendorMediaImportTemplateRowFilter.RelateToGuid(dsNew, TableName, Fn(Fields.VendorMediaImportTemplateRowFilterGUID), Rule.Cascade, Rule.Cascade)
               VendorMediaImportTemplateColumn.RelateToGuid(dsNew, TableName, Fn(Fields.VendorMediaImportTemplateColumnGUID), Rule.None, Rule.None)
               EquipmentServiceType.RelateToEquipmentServiceType(dsNew, TableName, Fn(Fields.EquipmentServiceTypeGUID), Rule.None, Rule.None)
               EquipmentServiceMain.RelateToBillableCost(dsNew, TableName, Fn(Fields.EquipmentServiceMainGUID), Rule.None, Rule.None)
               EquipmentServiceItem.RelateToEquipmentServiceItemGUID(dsNew, TableName, Fn(Fields.EquipmentServiceItemGUID), Rule.None, Rule.None)
          End Sub

          Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
               ' Each of the five foreign key columns gets its own non-unique index, matching the
               ' links made in CreateForeignKeyConstraints.
               ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportTemplateColumnGUID))
               ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportTemplateRowFilterGUID))
               ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.EquipmentServiceTypeGUID))
               ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.EquipmentServiceMainGUID))
               ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.EquipmentServiceItemGUID))
          End Sub

          Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
               Get
                    Return DBFields(WhichField.ToString)
               End Get
          End Property

          Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
               Get
                    ' Example: Fn(Fields.Mask) returns only Mask's PermName, while Fn(Fields.Mask,
                    ' True) prefixes TableName and a dot.
                    Fn = DBFieldItem(WhichField).PermName
                    If IncludeTableInName Then Fn = TableName & "." & Fn
               End Get
          End Property

          Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
               ' Joins the qualified name, operator and value with no separator, so the caller
               ' supplies any spacing.
               Return Fn(WhichField, True) & [Operator] & Value
          End Function

          Public ReadOnly Property Description() As String
               Get
                    Return "Enter table description"
               End Get
          End Property
          Public ReadOnly Property VisibleToUser() As Boolean
               Get
                    Return True
               End Get
          End Property

#End Region

         ''' <summary>
         ''' The order here differs from GetFields, which is harmless within this class because
         ''' members are used only by name through ToString.
         ''' </summary>
         Public Enum Fields
             Related_Column_Name
             EquipmentServiceTypeGUID
             EquipmentServiceMainGUID
             EquipmentServiceItemGUID
             GUID
             VendorMediaImportTemplateRowFilterGUID
             VendorMediaImportTemplateColumnGUID
             Mask
         End Enum
     End Class
End Namespace
