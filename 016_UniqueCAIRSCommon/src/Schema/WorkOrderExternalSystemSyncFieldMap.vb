' Defines the schema for a table that stores, per Orders and Troubles external system sync, which
' external field maps to which Cairs.net field. Each row belongs to one sync main record. The
' Fields enum is the single source of column names: GetFields turns each member into a DBField,
' DBFields caches that list, and DBFieldItem and Fn find columns by the enum member's name.
' Schema-building code passes in a DataSet that already holds the table, and
' CreateTableConstraints adds a unique constraint on GUID, while the foreign key and index hooks
' add nothing. The IClsAccountUserSchema members expose the account, organization, site and
' subscriber columns by name. Each mapped column gets its own EmptyDropdown, which supplies a
' String list table named after that column.
Imports Unique.CAIRS.Common.Schema.Helpers.Utility
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema

Partial Public Class WorkOrderExternalSystemSyncFieldMap
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsAccountUserSchema

#Region " Members "
    ''' <summary>
    ''' Nothing is built here. The field list is created on first use of DBFields.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on every call, so changes a caller makes to the returned
    ''' object do not carry over to later calls or to other callers.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim msp As New MetaSchemaProperties
        ' Links this table to the "WorkOrder" action class in the meta schema.
        msp.ActionClass.Add("WorkOrder")
        ' Only ActionClass is filled in here; every other member of the returned object keeps
        ' whatever the MetaSchemaProperties constructor gives it.
        Return msp
    End Function


#End Region

    ''' <summary>
    ''' This name is also the table name passed to every DBField in GetFields and the table looked
    ''' up in CreateTableConstraints, so a change to TblName moves the field definitions and the
    ''' constraint together.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsAccountUserSchema.TableName, IClsDataDefinition.TableOrViewName
        Get
            ' Comes from the shared TblName. Every instance, and both interfaces that declare
            ' TableName, therefore report the same name.
            Return WorkOrderExternalSystemSyncFieldMap.TblName
        End Get
    End Property


    ''' <summary>
    ''' Creates a new collection and overwrites m_DbFields on each call. DBFields calls it only
    ''' while m_DbFields is Nothing. Fields are added in the order listed.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' A fresh collection is assigned before any Add, so a second call replaces the list
        ' instead of appending a second copy of every field to the old one.
        m_DbFields = New DBFieldCollection
        ' Row key. Its uniqueness comes from CreateTableConstraints, not from this definition.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, False, p_dataType:=GetType(Guid)))
        ' The only column marked not null. Every map row must belong to one sync main record.
        ' Unlike the columns after it, it is typed as Guid.
        m_DbFields.Add(New DBField(TableName, Fields.WorkOrderExternalSystemSyncMainGUID.ToString, True, p_dataType:=GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=WorkOrderExternalSystemSyncMain.GUIDRelationship("Orders and Troubles external system sync"), p_fieldDescription:="Ties the field map values to the corresponding external system sync main record."))
        ' From here on, every column is nullable and typed as String. Each gets its own
        ' EmptyDropdown as its custom drop-down, even where a relationship to another table is
        ' declared.
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=Site.GUIDRelationship(Nothing, False), p_fieldDescription:="Identifies the Site associated with the selected Work Order.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' The relationship is recorded only on the field definition. CreateForeignKeyConstraints
        ' adds nothing, so no DataSet relation enforces that the value matches an existing work
        ' flow.
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=WorkFlowMain.GUIDRelationship(Nothing), p_fieldDescription:="Identifies the Work Flow for the selected Work Order.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' This Description column is a mapped text field. It is unrelated to the class's
        ' Description property, which returns the fixed description of the whole table.
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Provides a Description for the selected Work Order.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Relates to User through GUIDRelationship(Nothing). As with the other GUID-named columns
        ' after SyncMainGUID, the value is still typed String and nullable, not Guid.
        m_DbFields.Add(New DBField(TableName, Fields.Created_By_User_GUID.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=User.GUIDRelationship(Nothing), p_fieldDescription:="Identifies the User who created the Work Order.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Typed String, not as a date, so anything stored here is text. The same holds for
        ' Close_Date and Due_Date.
        m_DbFields.Add(New DBField(TableName, Fields.Open_Date.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Provides the date and time the selected Work Order was opened.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Close_Date has the same definition as Open_Date and differs only in name and
        ' description.
        m_DbFields.Add(New DBField(TableName, Fields.Close_Date.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Provides the date and time the selected Work Order was closed.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Current_Status.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Building and BillingAccount pass True as the first GUIDRelationship argument, while most
        ' other relationships here pass only Nothing. The arguments are passed through exactly as
        ' written.
        m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=Building.GUIDRelationship(True, Nothing), p_fieldDescription:="Identifies the Building", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=Switch.GUIDRelationship(Nothing), p_fieldDescription:="Identifies the Switch.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' OrganizationGUID, SubscriberGUID, AccountGUID and SiteGUID are the four columns that the
        ' IClsAccountUserSchema properties at the end of the class expose by name.
        m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=OrgData.GUIDRelationship(Nothing), p_fieldDescription:="Organization", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=SubscriberMain.GUIDRelationship(Nothing), p_fieldDescription:="The subscriber related to this work order.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' The column is named AccountGUID but relates to BillingAccount, and FnBillingAccountGUID
        ' returns this name. Renaming the enum member would change the name that property reports.
        m_DbFields.Add(New DBField(TableName, Fields.AccountGUID.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=BillingAccount.GUIDRelationship(True, Nothing), p_fieldDescription:="The account related to this project.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Alternate_Order_Number, Contact_Name and Contact_Phone declare no relationship, so they
        ' are plain text columns with only the shared EmptyDropdown list.
        m_DbFields.Add(New DBField(TableName, Fields.Alternate_Order_Number.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Contact_Name.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Contact_Phone.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Tells work orders from trouble tickets. Like the other mapped columns, it is stored as a
        ' String.
        m_DbFields.Add(New DBField(TableName, Fields.IsTroubleTicket.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Separates work orders from trouble tickets.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Passes the label "TCO" to TCOMain.GUIDRelationship, in the same way the sync main column
        ' passes its own label. It is the only column whose relationship takes a string here.
        m_DbFields.Add(New DBField(TableName, Fields.TCOGuid.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=TCOMain.GUIDRelationship("TCO"), p_fieldDescription:="Filled when ticket is created from Web Portal.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Due_Date.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Provides target date for order completion.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' WorkOrderCategoryGUID is the last named column. Everything after it is one of the thirty
        ' numbered misc columns.
        m_DbFields.Add(New DBField(TableName, Fields.WorkOrderCategoryGUID.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_schemaRelationship:=WorkOrderCategory.GUIDRelationship(Nothing), p_fieldDescription:="Relates to a work order category.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Misc_1 through Misc_30 share one shape. Any added column needs a matching Fields member,
        ' because the column name comes from the enum name.
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_1.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Each numbered misc column repeats the same arguments. Only the enum member, and so the
        ' column name, changes from line to line.
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_2.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_3.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_4.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_5.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_6.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_7.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_8.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_9.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_10.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_11.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_12.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_13.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_14.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' The columns are added in enum order, so the position of a field in the collection
        ' matches its enum value. Order_Trouble_Misc_15 is entry 35, counting from 0.
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_15.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_16.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_17.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_18.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_19.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_20.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_21.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_22.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_23.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_24.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_25.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_26.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_27.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_28.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_29.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' The last field. The collection now holds 51 DBFields, one for each Fields member, in the
        ' same order as the enum.
        m_DbFields.Add(New DBField(TableName, Fields.Order_Trouble_Misc_30.ToString, required:=False, p_dataType:=GetType(String), p_fieldDefaultValue:=DbFieldDefault.Empty_Foreign_GUID, p_fieldDescription:="Misc field for ticket.", bVisibleWithNoProspectMin:=True, p_dropdownClass:=New EmptyDropdown()))
        ' Returns the same object that was just stored in m_DbFields, so the caller's assignment
        ' and the field refer to one collection.
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Implements IClsDataDefinition.DataFields, so framework code that reads DataFields gets this
    ''' cached collection and triggers the first build if nothing has read it yet.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built on first access and cached for the life of this instance. GetFields both
            ' assigns m_DbFields and returns it, so the assignment here stores the same collection
            ' again.
            If IsNothing(m_DbFields) Then m_DbFields = GetFields()
            ' Later reads return the same collection object, so changes made to it through one
            ' reference are seen by every later reader of this instance.
            Return m_DbFields
        End Get
    End Property


    ''' <summary>
    ''' Adds exactly one constraint. It changes the table inside dsNew in place and returns nothing
    ''' to the caller.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Makes the GUID column unique. The column name from Fn has no table prefix, so it matches
        ' the DBField name added in GetFields. dsNew must already hold a table named TableName.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    ''' <summary>
    ''' No foreign keys are created for this table. Relationships appear only as relation info on
    ''' the field definitions.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    ''' <summary>
    ''' No indexes are created beyond the unique constraint on GUID.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub
    ''' <summary>
    ''' As the Default property, an instance can be indexed directly. For example,
    ''' map(Fields.SiteGUID) returns the SiteGUID DBField, and the first such read builds the field
    ''' list through DBFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks the field up by the enum member's name. This works because GetFields names
            ' every DBField with Fields.X.ToString, so renaming an enum member also renames its
            ' column.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Column name for a Fields member. For example, Fn(Fields.SiteGUID) gives "SiteGUID", and
    ''' Fn(Fields.SiteGUID, True) gives TableName &amp; ".SiteGUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Enum ToString gives the member name. For example, Fields.Order_Trouble_Misc_7
            ' becomes "Order_Trouble_Misc_7", which is exactly the name GetFields gave that
            ' column.
            Dim sReturn As String = WhichField.ToString
            ' Joins the two parts with a single dot and adds no brackets or quoting.
            ' Fn(Fields.Due_Date, True) gives the table name, then ".Due_Date".
            If IncludeTableInName Then sReturn = String.Concat(TableName, ".", sReturn)
            Return sReturn
        End Get
    End Property

    ''' <summary>
    ''' A plain property that implements no interface member. It returns fixed text describing the
    ''' table as a whole, not any one column.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            ' Fixed text, the same for every instance and every call.
            Return "This table is used for storing external field to Cairs.net field mapping information for Orders and Troubles external system sync."
        End Get
    End Property
    ''' <summary>
    ''' Marks this table as visible to users.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            ' Always True, with no dependence on the user, the account or the data.
            Return True
        End Get
    End Property

    ''' <summary>
    ''' The IClsAccountUserSchema members return bare column names, without the table prefix, for
    ''' the account, organization, site and subscriber columns.
    ''' </summary>
    Public ReadOnly Property FnBillingAccountGUID As String Implements IClsAccountUserSchema.FnBillingAccountGUID
        Get
            ' The interface member name says BillingAccount, but the returned name is
            ' "AccountGUID", the enum member used for the column in GetFields.
            Return Fn(Fields.AccountGUID)
        End Get
    End Property

    Public ReadOnly Property FnOrganizationGUID As String Implements IClsAccountUserSchema.FnOrganizationGUID
        Get
            ' Returns "OrganizationGUID", with no table prefix because Fn is called with its
            ' default IncludeTableInName of False.
            Return Fn(Fields.OrganizationGUID)
        End Get
    End Property

    Public ReadOnly Property FnSiteGUID As String Implements IClsAccountUserSchema.FnSiteGUID
        Get
            ' Returns "SiteGUID". Adding a table prefix would need Fn(Fields.SiteGUID, True)
            ' instead.
            Return Fn(Fields.SiteGUID)
        End Get
    End Property

    Public ReadOnly Property FnSubscriberGUID As String Implements IClsAccountUserSchema.FnSubscriberGUID
        Get
            ' Returns "SubscriberGUID", the same bare column name that GetFields used for the
            ' subscriber relationship column.
            Return Fn(Fields.SubscriberGUID)
        End Get
    End Property


    ''' <summary>
    ''' Drop-down manager shared by the mapped text columns. It supplies a list table with the
    ''' standard drop-down shape.
    ''' </summary>
    Private Class EmptyDropdown
        Inherits DBField.DropdownManagerClass

        ''' <summary>
        ''' Each mapped column gets its own new instance, so no drop-down state is shared between
        ''' columns.
        ''' </summary>
        Public Sub New()
            ' Setting this flag makes the field use CustomDropdown below for its list.
            m_hasCustomDropdown = True
        End Sub
        ''' <summary>
        ''' Receives the column the list is being built for through dropArgs. Only
        ''' DataColumnForDropdown's ColumnName is read from those arguments.
        ''' </summary>
        Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
            ' The drop-down table name comes from the column the list is being built for, so each
            ' column gets its own table name.
            Dim sTable As String = Display.Properties.DropDownTableName(dropArgs.DataColumnForDropdown.ColumnName)
            ' The schema pairs the per-column table name with a String value type, which matches
            ' the String data type given to every column that uses this manager.
            Dim dropdownTableSchema As New Utility.DropdownTableStandard(sTable, GetType(String))
            ' Builds a DataTable from a standard drop-down schema with one String value column.
            ' This method adds no rows itself.
            Return GetDataTableFromSchema(dropdownTableSchema, True, False)
        End Function
    End Class
    ''' <summary>
    ''' Member names are the column names, and their order is the order in which GetFields adds the
    ''' columns. The values are the default integers starting at 0, so GUID is 0 and
    ''' Order_Trouble_Misc_30 is 50.
    ''' </summary>
    Public Enum Fields
        ''' <summary>
        ''' CreateTableConstraints builds the unique constraint from Fn(Fields.GUID), so renaming
        ''' this member renames both the key column and its constraint.
        ''' </summary>
        GUID
        ''' <summary>
        ''' The only member whose column is required and typed Guid. It links each map row to its
        ''' sync main record.
        ''' </summary>
        WorkOrderExternalSystemSyncMainGUID
        SiteGUID
        WorkFlowGUID
        Description
        Created_By_User_GUID
        Open_Date
        Close_Date
        Current_Status
        BuildingGUID
        SwitchGUID
        OrganizationGUID
        SubscriberGUID
        AccountGUID
        Alternate_Order_Number
        Contact_Name
        Contact_Phone
        IsTroubleTicket
        TCOGuid
        Due_Date
        WorkOrderCategoryGUID
        ''' <summary>
        ''' Order_Trouble_Misc_1 through Order_Trouble_Misc_30 run in sequence. A new misc column
        ''' needs a member here and a matching Add in GetFields.
        ''' </summary>
        Order_Trouble_Misc_1
        Order_Trouble_Misc_2
        Order_Trouble_Misc_3
        Order_Trouble_Misc_4
        Order_Trouble_Misc_5
        Order_Trouble_Misc_6
        Order_Trouble_Misc_7
        Order_Trouble_Misc_8
        Order_Trouble_Misc_9
        Order_Trouble_Misc_10
        Order_Trouble_Misc_11
        Order_Trouble_Misc_12
        Order_Trouble_Misc_13
        Order_Trouble_Misc_14
        Order_Trouble_Misc_15
        Order_Trouble_Misc_16
        Order_Trouble_Misc_17
        Order_Trouble_Misc_18
        Order_Trouble_Misc_19
        Order_Trouble_Misc_20
        Order_Trouble_Misc_21
        Order_Trouble_Misc_22
        Order_Trouble_Misc_23
        Order_Trouble_Misc_24
        Order_Trouble_Misc_25
        Order_Trouble_Misc_26
        Order_Trouble_Misc_27
        Order_Trouble_Misc_28
        Order_Trouble_Misc_29
        ''' <summary>
        ''' The last member, value 50. Any member added after it also needs its own DBField in
        ''' GetFields, or DBFieldItem will find no field under its name.
        ''' </summary>
        Order_Trouble_Misc_30
    End Enum
End Class



End Namespace
