' Declares database schema metadata for three tables: imported vendor invoice files, a holding
' table that keeps file bytes, and filter rows attached to an import file. Each class builds its
' field list lazily on the first DBFields read and caches it in m_DbFields. The Fields enum
' supplies every column name through Fn, and the constraint, index and foreign key methods all
' build their column names that way. The filters table links back to the import file table through
' VendorInvoiceImportFile.RelateToGuid, passing Rule.Cascade for delete and update. A private
' dropdown manager reads the templates that are not disabled so one can be picked per file.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CoreBase

Namespace Schema

   Partial Public Class VendorInvoiceImportFile
      Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region "Definition"

      Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
         Get
            Return TblName
         End Get
      End Property

      ''' <summary>
      ''' Builds a new collection, assigns it to m_DbFields and returns it, so calling this again
      ''' replaces the cached list. The order of the Add calls, not the enum order, sets the order
      ''' of fields in the collection.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
         m_DbFields = New DBFieldCollection

         ' The key column is required, has max length 0 and has no default. Later fields leave
         ' length and default empty so the DBField optional values apply.
         m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None))
         m_DbFields.Add(New DBField(TableName, Fields.VendorInvoiceGUID.ToString, True, GetType(System.Guid),,, p_fieldDescription:="The related vendor media import project group."))
         m_DbFields.Add(New DBField(TableName, Fields.Local_File_Path.ToString, True, GetType(String),,, p_fieldDescription:="The path of the import file from the client PC that uploaded the file.  This path would not be valid from any other computer."))
         m_DbFields.Add(New DBField(TableName, Fields.File_Name.ToString, True, GetType(System.String), 255,, p_fieldDescription:="The name of the import file."))
         ' The template field is built in a local because it needs the relationship to
         ' VendorMediaImportTemplate's GUID and its own dropdown manager set before it is added.
         Dim vendorMediaImportTemplateField As New DBField(TableName, Fields.VendorMediaImportTemplateGUID.ToString, False, GetType(System.Guid),,, VendorMediaImportTemplate.GUIDRelationship(), p_fieldDescription:="The vendor media import template to use when importing this file.")
         vendorMediaImportTemplateField.DropdownManager = New VendorMediaImportTemplateManager
         m_DbFields.Add(vendorMediaImportTemplateField)
         m_DbFields.Add(New DBField(TableName, Fields.Import_Date.ToString, False, GetType(System.DateTime),,, p_fieldDescription:="The date when the file got imported."))

         ' Status choices come from the Status enum type in the DTO layer, while the column itself
         ' is declared as Byte below.
         Dim statusManager As New DBField.DropdownManagerClass(GetType(Global.Unique.DTO.Table.VendorInvoiceImportFile.Status))

         m_DbFields.Add(New DBField(TableName, Fields.Status.ToString, False, GetType(Byte),,, p_fieldDescription:="The current import status for this file.",
                                    p_dropdownClass:=statusManager))
         m_DbFields.Add(New DBField(TableName, Fields.Record_Upload_Count.ToString, False, GetType(System.Int32),,, p_fieldDescription:="The number of records uploaded from this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Record_Import_Count.ToString, False, GetType(System.Int32),,, p_fieldDescription:="The number of records imported from this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Import_Fail_Count.ToString, False, GetType(System.Int32),,, p_fieldDescription:="The number of failed records imported from this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Estimated_Total_Cost.ToString, False, GetType(Decimal),,, p_fieldDescription:="The total charges for all records imported from this file."))
         m_DbFields.Add(New DBField(TableName, Fields.Estimated_Foreign_Currency_Total_Cost.ToString, False, GetType(Decimal),,, p_fieldDescription:="The total charges for all records imported from this file as foreign currency."))
         ' Of the fields in this class, only this one is given DbFieldDefault.Zero; it is also
         ' required, so rows inserted without a value start out as not uploaded.
         m_DbFields.Add(New DBField(TableName, Fields.Uploaded_Import_File.ToString, True, GetType(Boolean),, DbFieldDefault.Zero, p_fieldDescription:="Tracks if import file was uploaded to CES folder after Client Loads file to LORVEBEX folder"))
         m_DbFields.Add(New DBField(TableName, Fields.Mutual_Import_Path.ToString, False, GetType(String),,, p_fieldDescription:="Tracks the file and sub folder location the import file was uploaded to"))
         Return m_DbFields
      End Function

      Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
         Get
            ' The first read fills the cache and every later read returns that same collection, so
            ' changes made to it persist for the life of this instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
         End Get
      End Property

      Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
         ' There are two unique rules: GUID alone, and the triple of invoice, file name and
         ' template. For example, invoice A may hold "calls.csv" under template T1 and again under
         ' T2, but a second A/"calls.csv"/T1 row is rejected.
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.VendorInvoiceGUID), Fn(Fields.File_Name), Fn(VendorInvoiceImportFile.Fields.VendorMediaImportTemplateGUID))
      End Sub

      Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
         ' Both links, to VendorInvoice and to VendorMediaImportTemplate, pass Rule.None for
         ' delete and update, so changes to parent rows are not carried through to these rows.
         VendorInvoice.RelateToGUID(dsNew, Me.TableName, Fn(Fields.VendorInvoiceGUID), System.Data.Rule.None, System.Data.Rule.None)
         VendorMediaImportTemplate.RelateToGuid(dsNew, Me.TableName, Fn(Fields.VendorMediaImportTemplateGUID), System.Data.Rule.None, System.Data.Rule.None)
      End Sub

      Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
         ' Non-unique indexes cover the two foreign key columns, so several files per invoice or
         ' per template are allowed.
         ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.VendorInvoiceGUID))
         ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.VendorMediaImportTemplateGUID))
      End Sub

      Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
         Get
            ' Looks up the field by the enum member's name, so obj(Fields.Status) returns the
            ' DBField registered as "Status" in GetFields.
            Return DBFields.Item(WhichField.ToString)
         End Get
      End Property

      ''' <summary>
      ''' Maps an enum member to its column name. Fn(Fields.File_Name) gives "File_Name", and
      ''' Fn(Fields.File_Name, True) gives TableName &amp; ".File_Name".
      ''' </summary>
      Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
         Get
            Dim tmpTableName As String = WhichField.ToString
            If IncludeTableInName Then tmpTableName = Me.TableName & "." & tmpTableName
            Return tmpTableName
         End Get
      End Property

      ''' <summary>
      ''' Joins the table-qualified column, the operator and the value with no spaces or quoting.
      ''' SQLJoin(Fields.Status, "=", "2") yields "&lt;TableName&gt;.Status=2", so string values
      ''' must arrive already quoted.
      ''' </summary>
      Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
         Return Me.Fn(WhichField, True) & [Operator] & Value
      End Function

      Public ReadOnly Property Description() As String
         Get
            Return "A single file to be imported in a vendor media import project."
         End Get
      End Property

      Public ReadOnly Property VisibleToUser() As Boolean
         Get
            Return True
         End Get
      End Property

      ''' <summary>
      ''' Besides the two action class names, this declares metadata relationships from this table's
      ''' GUID to the VendorMediaImportPrjFileGUID columns of CallRecord and
      ''' EquipmentServiceAssignedItem. CreateForeignKeyConstraints does not create those two links.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
         Dim result As New MetaSchemaProperties
         result.ActionClass.Add("BillingAccount")
         result.ActionClass.Add("VendorInvoice")

         result.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(VendorInvoiceImportFile.Fields.GUID), "CallRecord", CallRecord.Fields.VendorMediaImportPrjFileGUID.ToString))
         result.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(VendorInvoiceImportFile.Fields.GUID), "EquipmentServiceAssignedItem", EquipmentServiceAssignedItem.Fields.VendorMediaImportPrjFileGUID.ToString))

         Return result
      End Function

      ''' <summary>
      ''' Two entries record the Error_Message and Error_Details names. The two RenamedField entries
      ''' map Total_Cost and Foreign_Currency_Total_Cost to names taken from the enum, so renaming
      ''' those enum members also changes the targets of the renames.
      ''' </summary>
      Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
         Dim result As New List(Of Utility.ChangeSchemaItem)
         result.Add(New Utility.ChangeSchemaItem("Error_Message", #1/25/2011#))
         result.Add(New Utility.ChangeSchemaItem("Error_Details", #1/25/2011#))
         result.Add(Utility.ChangeSchemaItem.RenamedField("Total_Cost", Fields.Estimated_Total_Cost.ToString, #6/20/2017#))
         result.Add(Utility.ChangeSchemaItem.RenamedField("Foreign_Currency_Total_Cost", Fields.Estimated_Foreign_Currency_Total_Cost.ToString, #6/20/2017#))
         Return result
      End Function

#End Region

      ''' <summary>
      ''' Creates a throwaway instance only to reach its field names, pairing the GUID key with
      ''' Local_File_Path for fields in other tables that point here.
      ''' </summary>
      Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
         Dim tmpClass As New VendorInvoiceImportFile
         Return New DBField.SchemaRelationship(tmpClass, Fields.GUID.ToString, Fields.Local_File_Path.ToString)
      End Function

      ''' <summary>
      ''' Lets another table point one of its columns at this table's GUID. It passes the child
      ''' table, this table's name, the child column and this table's GUID column, in that order.
      ''' Both rules default to None, and the filters class below passes Cascade.
      ''' </summary>
      Friend Shared Sub RelateToGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_RelatedGuidFieldName As String, Optional ByVal DeleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.None)
         Dim tmpClass As New VendorInvoiceImportFile
         ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tmpClass.TableName, p_RelatedGuidFieldName, tmpClass.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
      End Sub

      ''' <summary>
      ''' Setting m_hasCustomDropdown in the constructor marks this manager as one that supplies its
      ''' own rows through CustomDropdown, rather than from an enum type as the Status manager does.
      ''' </summary>
      Private Class VendorMediaImportTemplateManager : Inherits DBField.DropdownManagerClass
         Public Sub New()
            MyBase.New()
            MyBase.m_hasCustomDropdown = True
         End Sub
         ''' <summary>
         ''' Builds "SELECT GUID, TemplateName FROM &lt;template table&gt; WHERE Disabled = false"
         ''' through the command builder. Each column is aliased to its own name, so the returned
         ''' DataTable has exactly those two columns.
         ''' </summary>
         Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
            Dim schema As New Global.Unique.DTO.Table.VendorMediaImportTemplate.SchemaName
            Dim dao As Root.DAOCore.IDAOManager = Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
            Dim cmdBuilder As Root.DAOCore.ICommandBuilder = dao.CreateCommandBuilder()
            Dim selectFields As New List(Of Root.DAOCore.DAODataCommand.ISelectField)
            selectFields.Add(Root.DAOCore.DAODataCommand.SelectField.Create(schema.FnGUID(False), schema.FnGUID(False), SQLAggregateFunction.None))
            selectFields.Add(Root.DAOCore.DAODataCommand.SelectField.Create(schema.FnTemplateName(False), schema.FnTemplateName(False), SQLAggregateFunction.None))
            cmdBuilder.AddSelectClauseWithFieldList(selectFields, False)
            ' The FROM keyword and the table name are added in two steps, and the name goes in as
            ' raw text taken from the template schema.
            cmdBuilder.AddFromClause()
            cmdBuilder.AddRawSQLText(schema.TableOrViewName)
            cmdBuilder.AddWhereClause()
            ' Only templates whose disabled flag is false are offered, so a disabled template
            ' cannot be chosen for a new file.
            cmdBuilder.AddSQLValueOrNullExpression(schema.FnDisabled(False), "=", False, DbType.Boolean)
            ' The Using block disposes the command once the fill is done. The filled DataTable,
            ' named after the template table, is returned after that.
            Using SqlCommand As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
               Dim DTResults As DataTable = dao.FillManager.FillDataTable(SqlCommand, schema.TableOrViewName, False, False)
               Return DTResults
            End Using
         End Function
      End Class

       ''' <summary>
       ''' Each member name is used verbatim as the column name, so renaming a member renames the
       ''' column everywhere Fn or DBFieldItem is used. Template_Name has no field added in
       ''' GetFields, but Fn can still produce its name.
       ''' </summary>
       Public Enum Fields
           GUID
           VendorInvoiceGUID
           Local_File_Path
           File_Name
           VendorMediaImportTemplateGUID
           Import_Date
           Status
           Record_Upload_Count
           Record_Import_Count
           Import_Fail_Count
           Estimated_Total_Cost
           Estimated_Foreign_Currency_Total_Cost
           Uploaded_Import_File
           Mutual_Import_Path
           Template_Name
       End Enum
   End Class

#Region "Supporting Classes"

   Partial Public Class VendorInvoiceImportFile_CESTemp
      Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Definition"

      Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
         Get
            Return TblName
         End Get
      End Property

      ''' <summary>
      ''' Holds just the identity, invoice link, file name, mutual path and the file content, with
      ''' no local path, template or counters. The content is a SqlBinary column and its size is
      ''' kept beside it in File_Data_Size.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
         m_DbFields = New DBFieldCollection

         m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.None))
         m_DbFields.Add(New DBField(TableName, Fields.VendorInvoiceGUID.ToString, True, GetType(System.Guid),,, p_fieldDescription:="The related vendor media import project group."))
         m_DbFields.Add(New DBField(TableName, Fields.File_Name.ToString, True, GetType(System.String), 255,, p_fieldDescription:="The name of the import file."))
         m_DbFields.Add(New DBField(TableName, Fields.Mutual_Import_Path.ToString, False, GetType(String),,, p_fieldDescription:="Tracks the file and sub folder location the import file was uploaded to"))
         ' Both data fields are optional and have empty descriptions; the bytes are typed as
         ' System.Data.SqlTypes.SqlBinary rather than a byte array.
         m_DbFields.Add(New DBField(TableName, Fields.File_Data.ToString, False, GetType(System.Data.SqlTypes.SqlBinary),,, p_fieldDescription:=""))
         m_DbFields.Add(New DBField(TableName, Fields.File_Data_Size.ToString, False, GetType(System.Int32),,, p_fieldDescription:=""))

         Return m_DbFields
      End Function

      Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
         Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
         End Get
      End Property

      Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
         ' Uniqueness here is invoice plus file name with no template column, so one invoice holds
         ' at most one stored copy of a given file name.
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.VendorInvoiceGUID), Fn(Fields.File_Name))
      End Sub

      Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
         ' The only foreign key is to VendorInvoice, with Rule.None for delete and update, so this
         ' table is not linked to the import file table.
         VendorInvoice.RelateToGUID(dsNew, Me.TableName, Fn(Fields.VendorInvoiceGUID), System.Data.Rule.None, System.Data.Rule.None)

      End Sub

      Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
         ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.VendorInvoiceGUID))
      End Sub

      Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
         Get
            Return DBFields.Item(WhichField.ToString)
         End Get
      End Property

      Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
         Get
            Dim tmpTableName As String = WhichField.ToString
            If IncludeTableInName Then tmpTableName = Me.TableName & "." & tmpTableName
            Return tmpTableName
         End Get
      End Property

      Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
         Return Me.Fn(WhichField, True) & [Operator] & Value
      End Function

      Public ReadOnly Property Description() As String
         Get
            Return "File to be saved to DB then transfered to a CES server (not shared drive with LORVEBEX)."
         End Get
      End Property

      Public ReadOnly Property VisibleToUser() As Boolean
         Get
            Return True
         End Get
      End Property

      ''' <summary>
      ''' Returns empty meta properties, with no action classes and no custom relationships.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
         Dim result As New MetaSchemaProperties
         Return result
      End Function

#End Region

       ''' <summary>
       ''' Member names are the column names used by Fn and DBFieldItem for this holding table.
       ''' </summary>
       Public Enum Fields
           GUID
           VendorInvoiceGUID
           File_Name
           Mutual_Import_Path
           File_Data
           File_Data_Size
       End Enum
   End Class

   Partial Public Class VendorInvoiceImportFileAssociatedFilters
      Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Definition"

      Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
         Get
            Return TblName
         End Get
      End Property

      ''' <summary>
      ''' Uses named arguments, and none of the three fields is required, so a row may omit any of
      ''' them.
      ''' </summary>
      Private Function GetFields() As DBFieldCollection
         m_DbFields = New DBFieldCollection

         m_DbFields.Add(New DBField(
            p_tableName:=Me.TableName,
            p_permName:=Fields.VendorInvoiceImportFileGUID.ToString,
            required:=False,
            p_dataType:=GetType(System.Guid),
            p_maxLength:=0,
            p_fieldDescription:="The related vendor media import file the filters are related to."))

         ' FilterType is stored as a Byte, and its description names Site, Switch or CallType as
         ' the kinds of filter.
         m_DbFields.Add(New DBField(
            p_tableName:=Me.TableName,
            p_permName:=Fields.FilterType.ToString,
            required:=False,
            p_dataType:=GetType(Byte),
            p_maxLength:=0,
            p_fieldDescription:="The Site, Switch, or CallType designation for the related associated GUID."))
         m_DbFields.Add(New DBField(
             p_tableName:=Me.TableName,
             p_permName:=Fields.AssociatedGUID.ToString,
             required:=False,
             p_dataType:=GetType(System.Guid),
             p_maxLength:=0,
             p_fieldDescription:="GUID of the specific filters."))


         Return m_DbFields
      End Function

      Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
         Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
         End Get
      End Property

      Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
         ' The unique pair is import file GUID and associated GUID, with FilterType not part of
         ' it. One file may carry many filters, but the same associated GUID cannot be listed
         ' twice for one file, even under two filter types.
         ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.VendorInvoiceImportFileGUID), Me.Fn(Fields.AssociatedGUID)})
      End Sub

      Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
         ' Passing Rule.Cascade for both rules ties these rows to their parent import file row
         ' when its key is deleted or updated, unlike the Rule.None links above.
         VendorInvoiceImportFile.RelateToGuid(dsNew, Me.TableName, Me.Fn(Fields.VendorInvoiceImportFileGUID), Rule.Cascade, Rule.Cascade)
      End Sub

      Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
         ' A non-unique index on the parent file GUID supports looking up all filters of one file.
         ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.VendorInvoiceImportFileGUID))
      End Sub

      Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
         Get
            Return DBFields.Item(WhichField.ToString)
         End Get
      End Property

      Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
         Get
            Dim tmpTableName As String = WhichField.ToString
            If IncludeTableInName Then tmpTableName = Me.TableName & "." & tmpTableName
            Return tmpTableName
         End Get
      End Property

      Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
         Return Me.Fn(WhichField, True) & [Operator] & Value
      End Function

      Public ReadOnly Property Description() As String
         Get
            Return "Related filters for the active calls import related to the VendorInvoiceImportFile."
         End Get
      End Property

      Public ReadOnly Property VisibleToUser() As Boolean
         Get
            Return True
         End Get
      End Property

      ''' <summary>
      ''' Uses the same two action class names as the import file table but adds no custom
      ''' relationships.
      ''' </summary>
      Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
         Dim result As New MetaSchemaProperties
         result.ActionClass.Add("BillingAccount")
         result.ActionClass.Add("VendorInvoice")

         Return result
      End Function

#End Region

       ''' <summary>
       ''' The three members are the column names, in the same order as they are added in GetFields.
       ''' </summary>
       Public Enum Fields
           VendorInvoiceImportFileGUID
           FilterType
           AssociatedGUID
       End Enum
   End Class

#End Region

End Namespace
