' Describes the table that stores vendor media import templates: its columns, its unique keys, its
' foreign keys to six other tables, its non-unique indexes, its recorded column changes and its
' meta properties. The column list is built only once, on first access to DBFields, and then
' cached in m_DbFields. Every column-name lookup (the default DBFieldItem property, Fn and
' SQLJoin) goes through that cache and uses the text of a Fields member as the key. The constraint
' and index routines expect the DataSet they are given to already hold a table named TblName. They
' refer to columns only through Fn, so they always use each field's PermName. The shared
' GUIDRelationship and RelateToGuid helpers let other tables reference this one by its GUID
' column.
Imports System.Data.SqlClient
Imports Unique.DTO
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema


Public Class VendorMediaImportTemplate
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' This table name is the single source for TableName, for the table prefix that Fn adds, and
    ''' for the owning table passed to every DBField that GetFields creates.
    ''' </summary>
    Public Const TblName As String = "Vendor_Media_Import_Templates"
    ''' <summary>
    ''' Returns the constant rather than a stored value, so every instance, including the throwaway
    ''' ones made in the shared helpers, reports the same table name.
    ''' </summary>
    Public Shadows ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Each member's ToString text is both the name its DBField is added under in GetFields and the
    ''' key DBFieldItem looks it up by. Renaming a member therefore changes the column name. Adding
    ''' a member without a matching Add in GetFields leaves it with no entry in the collection.
    ''' </summary>
    Public Enum Fields
        GUID
        VendorGUID
        Template_Name
        Import_Type
        Media_Type
        DelimiterGUID
        Fixed_Width_String
        Cell_Phone_Import
        Convert_Cost_From_System_Currency_To_Foreign_Currency
        DefaultCallTypeGUID
        Model_File_Name
        Sheet_Number
        File_Has_Header
        File_Header_String
        File_Name_Extension
        File_Column_Count
        Extra_Columns
        Disabled

        Preview_Row_Count
        DefaultBillableCostTypeGUID
        Create_Item_Type_If_Missing
        DefaultSiteGUID
        DefaultWorkFlowGUID
        Close_Auto_Generated_Orders_and_Troubles
    End Enum
    ''' <summary>
    ''' Assigns a fresh collection to m_DbFields and fills it in enum order, then returns that same
    ''' collection. The DBFields getter stores the result again, so both paths end up holding one
    ''' object.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' The primary GUID column gets DbFieldDefault.NewID, so new rows can be created without
        ' the caller supplying a GUID.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewID))
        m_DbFields.Add(New DBField(TableName, Fields.VendorGUID.ToString, False, GetType(Guid), , , Vendor.GUIDRelationship, , , "The vendor that this media import is from."))
        m_DbFields.Add(New DBField(TableName, Fields.Template_Name.ToString, True, GetType(String), 35, , , , , "Provides the Template Name."))
        ' Import_Type is stored as a Byte, but its choices come from the ImportType enum through a
        ' dropdown manager. Its default is given as DbFieldDefault.False, the same default the
        ' Boolean columns use.
        Dim miImportType As New DBField.DropdownManagerClass(GetType(DTO.Table.VendorMediaImportTemplate.ImportType))
        m_DbFields.Add(New DBField(TableName, Fields.Import_Type.ToString, True, GetType(Byte), , DbFieldDefault.False, , , , "The type of data to be imported (Call records or one-time charges.", , miImportType))
        Dim miMediaType As New DBField.DropdownManagerClass(GetType(DTO.Table.VendorMediaImportTemplate.MediaType))
        m_DbFields.Add(New DBField(TableName, Fields.Media_Type.ToString, True, GetType(Byte), , , , , , "Provides the File Media Type, such as flat file or CSV.", , miMediaType))
        m_DbFields.Add(New DBField(TableName, Fields.DelimiterGUID.ToString, False, GetType(System.Guid), , , VendorMediaImportDelimeter.GUIDRelationship, , , "Provides a Delimiter for the Media Import Template."))
        m_DbFields.Add(New DBField(TableName, Fields.Fixed_Width_String.ToString, False, GetType(String), , , , , , "Provides each column's width, if it is fixed width."))
        m_DbFields.Add(New DBField(TableName, Fields.Cell_Phone_Import.ToString, True, GetType(Boolean), , DbFieldDefault.False, , , , "Is it cell phone call import?"))
        m_DbFields.Add(New DBField(TableName, Fields.Convert_Cost_From_System_Currency_To_Foreign_Currency.ToString, True, GetType(Boolean), , DbFieldDefault.False, , , , "If True, the cost field from the vendor media is assumed to be in the system currency and the foreign currency will be updated based on the exchange rate."))
        m_DbFields.Add(New DBField(TableName, Fields.DefaultCallTypeGUID.ToString, False, GetType(System.Guid), , , UCE_CallTypes.GUIDRelationship("Default_Import_Call_Type"), , , "Provides the Default Call Type for the Media Import Template."))
        m_DbFields.Add(New DBField(TableName, Fields.Model_File_Name.ToString, False, GetType(String), , , , , , "The path and name of the the template file from the client PC when create the template."))
        m_DbFields.Add(New DBField(TableName, Fields.Sheet_Number.ToString, False, GetType(Int16), , , , , , "If the media type is xlsx, then this is the number of the worksheet, starting with 1 and counting from left to right."))
        m_DbFields.Add(New DBField(TableName, Fields.File_Has_Header.ToString, True, GetType(Boolean), , , , , , "Is there header row in the media file?"))
        m_DbFields.Add(New DBField(TableName, Fields.File_Header_String.ToString, False, GetType(String), , , , , , "Provides the header from the media import file, if there is one."))
        m_DbFields.Add(New DBField(TableName, Fields.File_Name_Extension.ToString, False, GetType(String), 10, , , , , "If specified, this extension helps identify if a file matches this template by checking to see if the file name ends with this text."))
        m_DbFields.Add(New DBField(TableName, Fields.File_Column_Count.ToString, True, GetType(Int16), , , , , , "The number of columns in the source import file."))
        m_DbFields.Add(New DBField(TableName, Fields.Extra_Columns.ToString, False, GetType(Byte), , , , , , "The number of extra columns to add after the end of the header.  Useful for files with extra data columns further down in the file."))
        m_DbFields.Add(New DBField(TableName, Fields.Disabled.ToString, True, GetType(Boolean), , DbFieldDefault.False, , , , "Is the template disabled?"))
        ' Preview_Row_Count uses the same pattern: an Int16 column whose allowed values are drawn
        ' from the PreviewRowCount enum.
        Dim mdbPreviewRowCount As New DBField.DropdownManagerClass(GetType(DTO.Table.VendorMediaImportTemplate.PreviewRowCount))
        m_DbFields.Add(New DBField(TableName, Fields.Preview_Row_Count.ToString, False, GetType(Int16), , , , , , "The number of rows displayed in preview.", , mdbPreviewRowCount))
        ' DbFieldDefault.None is passed explicitly here and on Create_Item_Type_If_Missing. The
        ' other optional GUID columns simply leave that argument out.
        m_DbFields.Add(New DBField(TableName, Fields.DefaultBillableCostTypeGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.None, EquipmentServiceType.GUIDRelationship("Default_Type_for_Missing_Equipment_or_Service"), , , "If set, this will cause the media import to add new equipment or services under this type."))
        ' The dropdown comes from BilledAssignment.ItemTypeDropDown, and its exclusion list is
        ' then replaced rather than appended to. As a result, exactly the thirteen ItemType values
        ' added below are excluded from the choices for Create_Item_Type_If_Missing.
        Dim dbf As DBField.DropdownManagerClass = BilledAssignment.ItemTypeDropDown
        dbf.LstEnumExcludedValues = New List(Of Object)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.Circuit)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.Tax)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.SubAccount)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.CalculatedTax)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.ComponentSubAccount)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.ComponentCircuit)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.Billing_Account)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.ComponentCell)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.ComponentTax)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.Call)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.TaxForGrouping)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.Old_Cell_Phone)
        dbf.LstEnumExcludedValues.Add(DTO.Table.BilledAssignment.ItemType.NoItem)
        ' The chosen ItemType is stored as a Byte column and is optional, since its default is
        ' DbFieldDefault.None.
        m_DbFields.Add(New DBField(TableName, Fields.Create_Item_Type_If_Missing.ToString, False, GetType(Byte), , DbFieldDefault.None, , , , "If specified, when the import runs and the item type is not found, a new item type will be created with the imported value.  When dynamic billing is turned on, this will also create the related customer code and account association.", , dbf))
        m_DbFields.Add(New DBField(TableName, Fields.DefaultSiteGUID.ToString, False, GetType(Guid), , , Site.GUIDRelationship("Default Site", False), , , "The default site for any newly created item records."))
        m_DbFields.Add(New DBField(TableName, Fields.DefaultWorkFlowGUID.ToString, False, GetType(Guid), , , WorkFlowMain.GUIDRelationship("Default Work Flow"), , , "The default work flow for newly created orders/troubles."))
        m_DbFields.Add(New DBField(TableName, Fields.Close_Auto_Generated_Orders_and_Troubles.ToString, True, GetType(Boolean), , DbFieldDefault.False, , , , "Determines whether or not newly created work orders will be closed automatically."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Stays Nothing until DBFields is first read; after that the same collection is reused.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Lazy getter: the first read builds the collection through GetFields, and later reads return
    ''' the cached one. DBFieldItem, Fn and the constraint routines all come through here.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

#Region " Constraints "
    ''' <summary>
    ''' Adds two unique constraints. The first is on GUID alone. The second is on the pair
    ''' Template_Name and VendorGUID, so one template name may be used by several vendors but only
    ''' once per vendor.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        Dim args As New ADOMod.BuildConstraintArgs
        args.Table = dsNew.Tables(TableName)
        args.SetFieldsToIndex(Fn(Fields.Template_Name), Fn(Fields.VendorGUID))
        Utilities.ADOMod.CreateUNIQUEConstraint(args)
    End Sub
    ''' <summary>
    ''' Links six reference columns (vendor, delimiter, default call type, default billable cost
    ''' type, default site, default work flow) to their parent tables. Each link passes
    ''' System.Data.Rule.None for both rule arguments.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Vendor.RelateToVendorGUID(dsNew, TableName, Fn(Fields.VendorGUID), System.Data.Rule.None, System.Data.Rule.None)
        VendorMediaImportDelimeter.RelateToGUID(dsNew, TableName, Fn(Fields.DelimiterGUID), System.Data.Rule.None, System.Data.Rule.None)
        UCE_CallTypes.RelateToGUID(dsNew, TableName, Fn(Fields.DefaultCallTypeGUID), System.Data.Rule.None, System.Data.Rule.None)
        EquipmentServiceType.RelateToEquipmentServiceType(dsNew, TableName, Fn(Fields.DefaultBillableCostTypeGUID), System.Data.Rule.None, System.Data.Rule.None)
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.DefaultSiteGUID), System.Data.Rule.None, System.Data.Rule.None)
        WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.DefaultWorkFlowGUID), System.Data.Rule.None, System.Data.Rule.None)
    End Sub
    ''' <summary>
    ''' Gives each of the six foreign key columns its own single-column, non-unique index. These are
    ''' the same columns linked in CreateForeignKeyConstraints.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DefaultCallTypeGUID)})
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DelimiterGUID)})
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.VendorGUID)})
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DefaultBillableCostTypeGUID)})
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DefaultSiteGUID)})
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DefaultWorkFlowGUID)})
    End Sub
#End Region


    ''' <summary>
    ''' Default property, so callers can write instance(Fields.Disabled) to get the DBField. Because
    ''' it reads DBFields, the first use also builds the field list.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName. When IncludeTableInName is True, the name is prefixed with
    ''' TableName and a dot. For example, Fn(Fields.Disabled, True) gives
    ''' "Vendor_Media_Import_Templates." followed by the PermName of Disabled.
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strName = TableName & "." & strName
            End If
            Return strName
        End Get
    End Property
    ''' <summary>
    ''' The result joins with Operator and inserts Value as given. For example,
    ''' SQLJoin(Fields.VendorGUID, "=", "Vendor.GUID") gives
    ''' "Vendor_Media_Import_Templates.&lt;VendorGUID column name&gt;=Vendor.GUID".
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function


    ''' <summary>
    ''' Creates a new instance on each call and builds a relationship keyed on the GUID column, with
    ''' Template_Name as the one extra field passed. Other schemas pass the result into their own
    ''' DBField definitions to reference this table.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim dv As New VendorMediaImportTemplate
        Dim sr As New DBField.SchemaRelationship(dv, Fields.GUID.ToString, New String() {Fields.Template_Name.ToString})
        Return sr
    End Function
    ''' <summary>
    ''' Lets another table add a foreign key from one of its GUID columns to this table's GUID
    ''' column. The delete and update rules are passed through unchanged, and the column name is
    ''' resolved through Fn on a temporary instance.
    ''' </summary>
    Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_RelatedGuidFieldName As String, _
        ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim dv As New VendorMediaImportTemplate
        Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, dv.TableName, p_RelatedGuidFieldName, dv.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Constant True; no state or argument changes it.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Fixed description text for the table; it is not built from the field list.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return "Provides the Template Name and Media Type.  Also, provides a Delimiter for the Template."
        End Get
    End Property

    ''' <summary>
    ''' Builds the list of recorded column changes for this table. The first entry pairs the
    ''' spelling DelimeterGUID with the current DelimiterGUID enum name, so it follows any rename of
    ''' that member. Three entries pass a single column name. Summarize_Data_for_Billing is recorded
    ''' through DeletedField.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lst As New List(Of Utility.ChangeSchemaItem)
        lst.Add(New Utility.ChangeSchemaItem("DelimeterGUID", VendorMediaImportTemplate.Fields.DelimiterGUID.ToString, New Date(2009, 10, 15)))
        lst.Add(New Utility.ChangeSchemaItem("File_Name_Prefix", New Date(2011, 4, 6)))
        lst.Add(New Utility.ChangeSchemaItem("File_Name_Contains", New Date(2011, 4, 6)))
        lst.Add(New Utility.ChangeSchemaItem("Is_Fixed_Width", New Date(2011, 5, 3)))
        lst.Add(Utility.ChangeSchemaItem.DeletedField("Summarize_Data_for_Billing", New Date(2021, 2, 23)))
        Return lst
    End Function



    ''' <summary>
    ''' Returns meta properties whose ActionClass list holds exactly two names, BillingAccount and
    ''' VendorInvoice, added in that order.
    ''' </summary>
    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim mp As New DBSchema.MetaSchemaProperties
        mp.ActionClass.Add("BillingAccount")
        mp.ActionClass.Add("VendorInvoice")
        Return mp
    End Function
End Class

End Namespace
