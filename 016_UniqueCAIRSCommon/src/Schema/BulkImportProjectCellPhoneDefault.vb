' Describes the table that holds default cell phone values for a bulk import project, along with
' its columns, relationships and DataSet constraints. The Fields enum is the single source of
' column names: Fn and DBFieldItem turn its members into strings, and GetFields, GetMetaProperties
' and the constraint methods use those strings. DBFields builds the field collection on first
' access and caches it in m_DbFields. The constraint methods expect a DataSet that already
' contains a table named TableName, and the unique constraint on BulkImportProjectGUID allows at
' most one defaults row per project.
Imports Unique.CAIRS.Common.SetMain
Imports Unique.CAIRS.Common.Schema.LineSpecificTables
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
  Partial Public Class BulkImportProjectCellPhoneDefault
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Builds a new metadata object on every call. It links the table to the "BulkImportProject"
    ''' action class and declares GUID relationships for four columns. Vendor and Service_Provider
    ''' are linked only through their field definitions in GetFields, not here.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim objReturn As New Meta.DBSchema.MetaSchemaProperties
      objReturn.ActionClass.Add("BulkImportProject")
      objReturn.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.CellPhoneTypeGUID), "CellPhoneType"))
      objReturn.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.OrganizationGUID), "OrgData"))
      objReturn.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.SiteGUID), "Site"))
      objReturn.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewToGUID(TableName, Fn(Fields.SubscriberGUID), "SubscriberMain"))
      Return objReturn
    End Function

    ''' <summary>
    ''' Every field definition, constraint and table-qualified name is built from this value, so
    ''' changing TblName renames the table everywhere in this class.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Each call creates a new collection and stores it in m_DbFields before returning it,
    ''' replacing any earlier collection. Columns appear in the order they are added here, not in
    ''' the order of the Fields enum.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      ' The primary identifier column gets a new GUID as its default value. CreateTableConstraints
      ' also makes it unique.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGUID))
      ' Ties the row to its parent project. CreateTableConstraints makes this column unique, and
      ' CreateForeignKeyConstraints cascades changes from the parent project to it.
      m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), , , , , , "Reference to the parent import project."))
      ' The relationship object comes from the Site schema class. GetMetaProperties also lists
      ' this column as a relationship to "Site".
      m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), , , Schema.Site.GUIDRelationship, , , "The site related to this cell phone."))
      m_DbFields.Add(New DBField(TableName, Fields.CellPhoneTypeGUID.ToString, False, GetType(System.Guid), , , Schema.CellPhoneType.GUIDRelationship, , , "A reference to the type of cell phone.", , , True))
      ' Sim_Number and PIN_Number pass no type or length, so they take whatever defaults the
      ' DBField constructor supplies.
      m_DbFields.Add(New DBField(TableName, Fields.Sim_Number.ToString, , , , , , , , "Number from SIM Card."))
      m_DbFields.Add(New DBField(TableName, Fields.PIN_Number.ToString, , , , , , , , "PIN Number for this phone."))
      ' Despite the name, Vendor holds a GUID rather than text, linked through
      ' Schema.Vendor.GUIDRelationship. Service_Provider on the next line is built the same way.
      m_DbFields.Add(New DBField(TableName, Fields.Vendor.ToString, False, GetType(System.Guid), , , Schema.Vendor.GUIDRelationship, , , "Reference to phone vendor.", , , True))
      m_DbFields.Add(New DBField(TableName, Fields.Service_Provider.ToString, False, GetType(System.Guid), , , Schema.ServiceProvider.GUIDRelationship, , , "The name of the cell phone service provider.", , , True))
      ' Stored as a Byte with no relationship (Nothing is passed). It is paired with
      ' DirectoryLine.PublishStatusDropDown instead of a GUID link.
      m_DbFields.Add(New DBField(TableName, Fields.Publishing_Option.ToString, False, GetType(System.Byte), , , Nothing, , , "The publishing option for this number.", False, DirectoryLine.PublishStatusDropDown))
      m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , , Schema.OrgData.GUIDRelationship, , , "The organization related to this cell phone."))
      ' This is the only field given a SetMain.DropdownSubscriber instance.
      m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(System.Guid), , , Schema.SubscriberMain.GUIDRelationship, , , "The subscriber related to this cell phone.", , New SetMain.DropdownSubscriber))
      ' Text columns from here on pass an explicit length of either 50 or 255 instead of a type.
      m_DbFields.Add(New DBField(TableName, Fields.End_User.ToString, , , 50, , , , , "This is the name of the person who will be using this cellular device, probably to make calls or send text messages and maybe even read email. I don't really know, I guess you could put whatever you want here since it is just a text field."))
      m_DbFields.Add(New DBField(TableName, Fields.Job_Title.ToString, , , 50, , , , , "The job title of the person that uses this cell phone."))
      m_DbFields.Add(New DBField(TableName, Fields.Order_Number.ToString, , , 50, , , , , "Order number used to acquire this cell phone."))
      m_DbFields.Add(New DBField(TableName, Fields.Purchase_Order_Number.ToString, , , 50, , , , , "Purchase Order Number for acquisition of this cell phone."))
      ' A DateTime column like the five Cell_Date columns below, with no default value passed
      ' here.
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Phone_Install_Date.ToString, False, GetType(System.DateTime), , , , , , "The install date of the cell phone.  This date was added in the 19200 release, and is filled out automatically when a new cell phone is created."))
      m_DbFields.Add(New DBField(TableName, Fields.Purchase_Tracking_Number.ToString, , , 255, , , , , "The tracking number that relates to the purchase of the device."))
      m_DbFields.Add(New DBField(TableName, Fields.Tariff.ToString, , , 255, , , , , "The name for the taxes or duty to be paid as it relates to this charge. This could also be a calling plan that relates to this charge."))
      ' Cell_Misc_1 through Cell_Misc_15 are identical 50-length text columns that differ only in
      ' name.
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_1.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_2.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_3.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_4.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_5.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_6.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_7.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_8.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_9.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_10.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_11.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_12.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_13.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_14.ToString, , , 50, , , , , "An extra field for user defined data."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Misc_15.ToString, , , 50, , , , , "An extra field for user defined data."))
      ' Cell_Date_1 through Cell_Date_5 are five identical DateTime columns.
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_1.ToString, False, GetType(System.DateTime), , , , , , "An extra field for user defined dates."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_2.ToString, False, GetType(System.DateTime), , , , , , "An extra field for user defined dates."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_3.ToString, False, GetType(System.DateTime), , , , , , "An extra field for user defined dates."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_4.ToString, False, GetType(System.DateTime), , , , , , "An extra field for user defined dates."))
      m_DbFields.Add(New DBField(TableName, Fields.Cell_Date_5.ToString, False, GetType(System.DateTime), , , , , , "An extra field for user defined dates."))

      Return m_DbFields
    End Function
    ''' <summary>
    ''' Builds the collection on first access. Later accesses return the cached m_DbFields without
    ''' calling GetFields again.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    ''' <summary>
    ''' dsNew must already contain a table named TableName. The two columns get separate
    ''' single-column unique constraints, so GUID and BulkImportProjectGUID are each unique on their
    ''' own.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      CreateUNIQUEConstraint(dsNew.Tables(TableName), _
      New String() {Fn(Fields.GUID)})
      CreateUNIQUEConstraint(dsNew.Tables(TableName), _
      New String() {Fn(Fields.BulkImportProjectGUID)})
    End Sub
    ''' <summary>
    ''' The relation passes Rule.Cascade for both rules. Deleting a BulkImportProject row, or
    ''' changing its GUID, therefore carries through to the matching defaults row in dsNew.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      Schema.BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub
    ''' <summary>
    ''' No indexes are created for this table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    ''' <summary>
    ''' Lets callers write obj(Fields.SiteGUID). The lookup uses the enum member's name, which
    ''' matches the name each field received in GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property
    ''' <summary>
    ''' Converts an enum member to its column name, optionally prefixed with the table name. For
    ''' example, Fn(Fields.SiteGUID, True) returns TblName &amp; ".SiteGUID", while
    ''' Fn(Fields.SiteGUID) returns "SiteGUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim strTemp As String = WhichField.ToString
        If IncludeTableInName Then strTemp = TableName & "." & strTemp
        Return strTemp
      End Get
    End Property

    ''' <summary>
    ''' This fixed text describes the table's purpose.
    ''' </summary>
    Public ReadOnly Property Description As String
      Get
        Return "Provides default values for cell phone fields to use during the import process."
      End Get
    End Property

    ''' <summary>
    ''' Always returns True, so this table is never hidden by this property.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

      ''' <summary>
      ''' Member names are used directly as column names through ToString, so renaming a member
      ''' renames its column. The declaration order here has no effect on column order.
      ''' </summary>
      Public Enum Fields
          CellPhoneTypeGUID
          OrganizationGUID
          SiteGUID
          SubscriberGUID
          GUID
          BulkImportProjectGUID
          Sim_Number
          PIN_Number
          Vendor
          Service_Provider
          Publishing_Option
          End_User
          Job_Title
          Order_Number
          Purchase_Order_Number
          Cell_Phone_Install_Date
          Purchase_Tracking_Number
          Tariff
          Cell_Misc_1
          Cell_Misc_2
          Cell_Misc_3
          Cell_Misc_4
          Cell_Misc_5
          Cell_Misc_6
          Cell_Misc_7
          Cell_Misc_8
          Cell_Misc_9
          Cell_Misc_10
          Cell_Misc_11
          Cell_Misc_12
          Cell_Misc_13
          Cell_Misc_14
          Cell_Misc_15
          Cell_Date_1
          Cell_Date_2
          Cell_Date_3
          Cell_Date_4
          Cell_Date_5
      End Enum
  End Class
End Namespace
