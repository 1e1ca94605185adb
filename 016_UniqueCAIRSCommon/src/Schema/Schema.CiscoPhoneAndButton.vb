' Defines the database schema for a phone table and a button table, where each button row points
' at one phone row and one directory row. Each class builds its column list lazily through
' DBFields on first use. Against a DataSet that already holds the named tables,
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes then add the constraints
' and indexes. GetMetaProperties supplies the switch-sync settings, and GetChanges reports columns
' deleted or renamed over time. Every column name comes from a Fields enum member through Fn, so
' the enum names and the physical column names stay identical.
Imports Unique.DTO.Table
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema


  Partial Public Class CiscoPhone
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema


#Region "Database Definition"
    ''' <summary>
    ''' Parameterless constructor; RelateToGUID and GUIDRelationship create throwaway instances only
    ''' to read TableName and Fn.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on every call. It marks the table, and its children, as
    ''' included in switch sync, and asks sync to carry CUCMGUID and Device_Name. It also declares
    ''' StandardSetCiscoPhoneAssoc as a required parent, linked through this table's GUID and that
    ''' table's CiscoPhoneGuid column.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim oMeta As New MetaSchemaProperties
      oMeta.ActionClass.Add("SetManagement")

      oMeta.SwitchSyncProps.Included = True
      oMeta.SwitchSyncProps.ChildIncluded = True
      oMeta.SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.CUCMGUID))
      oMeta.SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Device_Name))
      oMeta.SwitchSyncProps.AddRequiredParent("StandardSetCiscoPhoneAssoc", Me.Fn(Fields.GUID), StandardSetCiscoPhoneAssoc.Fields.CiscoPhoneGuid.ToString)

      ' Declares a relationship between CiscoPhoneModel.GUID and this table's PhoneModelGUID,
      ' alongside the field-level relationship given to PhoneModelGUID in GetFields.
      oMeta.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle("CiscoPhoneModel", CiscoPhoneModel.Fields.GUID.ToString, TableName, Fields.PhoneModelGUID.ToString))
      Return oMeta
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Assigns a brand-new collection to m_DbFields before adding, so a second call discards the
    ''' earlier one; DBFields calls it only while m_DbFields is Nothing. Columns are added in the
    ''' order written here, and that order matters for the switch relationship noted below.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
      m_DbFields.Add(New DBField(TableName, Fields.CUCMGUID.ToString, False, GetType(Guid), , , , , DBField.SqlAggregateType.NoSet, "The GUID of the phone in the CUCM database"))

      'THIS NEEDS TO STAY THE FIRST FK CONSTRAINT!!!!
      m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , Switch.GUIDRelationship(Nothing), , , "The GUID for the Cisco Switch."))

      m_DbFields.Add(New DBField(TableName, Fields.Device_Name.ToString, False, GetType(String), 128, , , , DBField.SqlAggregateType.NoSet, "Device name of the phone"))
      m_DbFields.Add(New DBField(TableName, Fields.MAC_Address.ToString, False, GetType(String), 128, , , , DBField.SqlAggregateType.NoSet, "MAC Address of the phone"))

      m_DbFields.Add(New DBField(TableName, Fields.IP_Address.ToString, False, GetType(String), 128, , , , DBField.SqlAggregateType.NoSet, "IP address of the phone."))
      m_DbFields.Add(New DBField(TableName, Fields.Protocol.ToString, False, GetType(String), 32, , , , DBField.SqlAggregateType.NoSet, "Phone protocol in switch (SIP/SCCP/CTI Remote Device/etc.)"))
      m_DbFields.Add(New DBField(TableName, Fields.Registration_Status.ToString, False, GetType(String), 128, , , , DBField.SqlAggregateType.NoSet, "Registration status from RIS service (eg. Registered, Unknown, Paritial Registered, Rejected, etc)."))

      ' One filter object, of type AllFieldsPresent over the SwitchGUID column name, is shared by
      ' both the PhoneModelGUID and PhoneTemplateGUID relationships below.
      Dim oSchFilter As New Unique.Utilities.DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, {Me.Fn(Fields.SwitchGUID)})

      m_DbFields.Add(New DBField(TableName, Fields.PhoneModelGUID.ToString, False, GetType(System.Guid), , , CiscoPhoneModel.GUIDRelationship(Nothing), , , "The model of the phone", , , , oSchFilter))
      m_DbFields.Add(New DBField(TableName, Fields.PhoneTemplateGUID.ToString, False, GetType(System.Guid), , , CiscoPhoneTemplate.GUIDRelationship(Nothing), , , "The template of the phone", , , , oSchFilter))



      m_DbFields.Add(New DBField(TableName, Fields.Device_Pool.ToString, False, GetType(String), 128, , , , DBField.SqlAggregateType.NoSet, "Device pool of the phone."))

      m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(Guid), , , Site.GUIDRelationship(Nothing, False), , , "Identifies the Site associated with the phone."))
      m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(Guid), , , OrgData.GUIDRelationship(Nothing), , , "Identifies the Organization associated with the phone."))

      m_DbFields.Add(New DBField(TableName, Fields.End_User.ToString, False, GetType(String), , , , , DBField.SqlAggregateType.NoSet, "The user associated to the phone"))
      m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 128, , , , DBField.SqlAggregateType.NoSet, "Description of the phone"))
      m_DbFields.Add(New DBField(TableName, Fields.Sync_Status.ToString, False, GetType(String), 128, , , , DBField.SqlAggregateType.NoSet, "Status of the Phone i.e new, in sync, Removed"))
      m_DbFields.Add(New DBField(TableName, Fields.Status_Date.ToString, False, GetType(DateTime), , , , , DBField.SqlAggregateType.NoSet, "Last time the status was updated, probably due to a sync"))
      m_DbFields.Add(New DBField(TableName, Fields.Login_User_ID.ToString, False, GetType(String), 128, , , , DBField.SqlAggregateType.NoSet, "Registration Logged in User Name."))
      ' Device_Class is stored as Byte while its dropdown is generated from the DeviceClass enum,
      ' so only enum values within 0 to 255 can be saved in this column.
      m_DbFields.Add(New DBField(TableName, Fields.Device_Class.ToString, False, GetType(Byte), , , , , DBField.SqlAggregateType.NoSet, "TkClass in switch Device table.  1 = phone (default and 9 times out of 10, this 1 will be the device type)", , New DBField.EnumDropdownManagerClass(Of Unique.DTO.Table.CiscoPhone.DeviceClass)()))
      m_DbFields.Add(New DBField(TableName, Fields.CUCM_Miscellaneous_1.ToString, False, GetType(String), 256, , , , DBField.SqlAggregateType.NoSet, "Miscellaneous information related to the phone."))
      m_DbFields.Add(New DBField(TableName, Fields.CUCM_Miscellaneous_2.ToString, False, GetType(String), 256, , , , DBField.SqlAggregateType.NoSet, "Miscellaneous information related to the phone."))

      m_DbFields.Add(New DBField(TableName, Fields.CUCM_Miscellaneous_3.ToString, False, GetType(String), 256, , , , DBField.SqlAggregateType.NoSet, "Miscellaneous information related to the phone."))
      m_DbFields.Add(New DBField(TableName, Fields.CUCM_Miscellaneous_4.ToString, False, GetType(String), 256, , , , DBField.SqlAggregateType.NoSet, "Miscellaneous information related to the phone."))
      m_DbFields.Add(New DBField(TableName, Fields.CUCM_Miscellaneous_5.ToString, False, GetType(String), 256, , , , DBField.SqlAggregateType.NoSet, "Miscellaneous information related to the phone."))

      ' Built as a separate variable because its DropdownManager has to be set after construction;
      ' it defaults to zero and takes its choices from DirectoryLine.Publish_Options through
      ' PublishStatusDropDown.
      Dim PublishField As New DBField(TableName, Fields.Publishing.ToString, True, GetType(System.Byte), , DbFieldDefault.Zero)

      PublishField.DropdownManager = PublishStatusDropDown()

      m_DbFields.Add(PublishField)

      m_DbFields.Add(New DBField(TableName, Fields.GatewayMemberGuid.ToString, False, GetType(System.Guid), , , CiscoGatewayMember.GUIDRelationship(), , , "The GUID for the CiscoGatewayMember."))

      Return m_DbFields
    End Function

    ''' <summary>
    ''' The first read builds the collection and later reads return that same instance, so changes
    ''' made to it last for the lifetime of this object.
    ''' </summary>
    ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Only GUID receives a UNIQUE constraint. The table must already be in dsNew, because the
    ''' DataSet's table lookup by name yields Nothing for a missing table.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Me.Fn(Fields.GUID))
    End Sub

#End Region

    ''' <summary>
    ''' Links SwitchGUID, SiteGUID and GatewayMemberGuid to their parent tables, and has the
    ''' Assignment table reference this GUID through its CiscoSetGUID column. Every rule here is
    ''' Rule.None, so deletes and updates on those parents are not carried into this table.
    ''' PhoneModelGUID, PhoneTemplateGUID and OrganizationGUID get no constraint here despite their
    ''' field-level relationships.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      Switch.RelateToGroupGUID(dsNew, TableName, Me.Fn(Fields.SwitchGUID), Rule.None, Rule.None)

      Assignment.ReferenceSpecificAssignmentTypeInTable(dsNew, TableName, Me.Fn(Fields.GUID), Assignment.Fields.CiscoSetGUID, Rule.None, Rule.None)
      Site.RelateToSiteGuid(dsNew, Me.TableName, Me.Fn(Fields.SiteGUID), Rule.None, Rule.None)

      CiscoGatewayMember.RelateToGUID(dsNew, TableName, Me.Fn(Fields.GatewayMemberGuid), Rule.None, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

      ' Non-unique index on SiteGUID, the column used by the site foreign key.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Me.Fn(Fields.SiteGUID)})

      ' Clustered index keyed on SwitchGUID that also includes Device_Name and IP_Address as extra
      ' columns.
      Dim oIndex As New ADOMod.BuildIndexArgs
      oIndex.Table = dsNew.Tables(TableName)
      oIndex.ClusterOption = ADOMod.ClusterType.Clustered
      oIndex.SetFieldsToIndex(Me.Fn(Fields.SwitchGUID))
      oIndex.SetAdditionalIncludeFieldsInIndex(Me.Fn(Fields.Device_Name), Me.Fn(Fields.IP_Address))
      ADOMod.CreateIndexNonUnique(oIndex)

    End Sub

    ''' <summary>
    ''' Default property, so an instance indexed with a Fields member returns that column's DBField.
    ''' The lookup uses the enum name, so members that GetFields never adds, such as Extension or
    ''' SelPhoneTemplate, have no column to find.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.Device_Name) returns "Device_Name", and Fn(Fields.Device_Name, True)
    ''' returns the table name followed by ".Device_Name".
    ''' </summary>
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim result As String = WhichField.ToString
        If IncludeTableInName Then
          result = Me.TableName & "." & result
        End If
        Return result
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "Cisco Phones table gives us a list of devices in the CUCM"
      End Get
    End Property
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    ''' <summary>
    ''' Lets another table point one of its columns at this table's GUID, as CiscoButton does. It
    ''' passes an empty string in the argument slot between the delete rule and the update rule.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, DeleteRule As System.Data.Rule, UpdateRule As System.Data.Rule)

      Dim o As New CiscoPhone

      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, o.TableName, p_GUIDFieldToRelate, o.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Returns a new dropdown built from the DirectoryLine.Publish_Options enum on every call; the
    ''' Publishing column uses it.
    ''' </summary>
    Public Shared Function PublishStatusDropDown() As Unique.Utilities.DBField.DropdownManagerClass
      Return New Unique.Utilities.DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))
    End Function

    ''' <summary>
    ''' Lists columns dropped from this table plus one rename, Status to Sync_Status. The rename
    ''' target comes from the enum's ToString, so renaming the Sync_Status member also changes the
    ''' name recorded here.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim l As New List(Of Utility.ChangeSchemaItem)
      l.Add(Utility.ChangeSchemaItem.DeletedField("Directory_Number", New Date(2014, 3, 3)))
      l.Add(Utility.ChangeSchemaItem.DeletedField("Button_Number", New Date(2014, 3, 3)))
      l.Add(Utility.ChangeSchemaItem.DeletedField("IP_Address", New Date(2014, 1, 19)))
      l.Add(Utility.ChangeSchemaItem.DeletedField("Phone_Model", New Date(2019, 9, 19)))
      l.Add(Utility.ChangeSchemaItem.DeletedField("Phone_Template", New Date(2019, 9, 19)))
      l.Add(Utility.ChangeSchemaItem.RenamedField("Status", CiscoPhone.Fields.Sync_Status.ToString, New Date(2019, 9, 19)))
      l.Add(Utility.ChangeSchemaItem.DeletedField("GatewayGuid", New Date(2020, 10, 9)))
      Return l
    End Function

    ''' <summary>
    ''' Relationship other tables attach to their columns to reference this table; it pairs the GUID
    ''' key with Device_Name.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
      Dim oTempObj As New CiscoPhone
      Return New DBField.SchemaRelationship(oTempObj, CiscoPhone.Fields.GUID.ToString, CiscoPhone.Fields.Device_Name.ToString)
    End Function

      ''' <summary>
      ''' Member names are used verbatim as column names by Fn and DBFieldItem, so renaming a member
      ''' renames the column. Members from CUCM_GUID onward have no column in GetFields.
      ''' </summary>
      Public Enum Fields
          CUCMGUID
          Device_Name
          GUID
          PhoneModelGUID
          SwitchGUID
          MAC_Address
          IP_Address
          Protocol
          Registration_Status
          PhoneTemplateGUID
          Device_Pool
          SiteGUID
          OrganizationGUID
          End_User
          Description
          Sync_Status
          Status_Date
          Login_User_ID
          Device_Class
          CUCM_Miscellaneous_1
          CUCM_Miscellaneous_2
          CUCM_Miscellaneous_3
          CUCM_Miscellaneous_4
          CUCM_Miscellaneous_5
          Publishing
          GatewayMemberGuid
          CUCM_GUID
          Access_Conversation_Unit
          Config_Menu_Password
          Diagnostic_Port
          DTMF_Removed
          Extension
          ''' <summary>
          ''' Bracketed because Interface is a reserved word; ToString still yields "Interface".
          ''' </summary>
          [Interface]
          SelPhoneTemplate
          SelDeviceSecurityProfile
      End Enum
  End Class



  Partial Public Class CiscoButton
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema


#Region "Database Definition"
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Includes the table, and its children, in switch sync and requires a parent CiscoPhone row
    ''' through CiscoPhoneGUID; the parent column argument is an empty string.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim oMeta As New MetaSchemaProperties
      oMeta.ActionClass.Add("SetManagement")
      oMeta.SwitchSyncProps.Included = True
      oMeta.SwitchSyncProps.ChildIncluded = True
      oMeta.SwitchSyncProps.AddRequiredParent("CiscoPhone", Me.Fn(Fields.CiscoPhoneGUID), "")
      Return oMeta
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Builds six columns. CiscoPhoneGUID and CiscoDirectoryGUID carry no field-level relationship,
    ''' so their only link to other tables comes from CreateForeignKeyConstraints.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
      m_DbFields.Add(New DBField(TableName, Fields.Button_Number.ToString, True, GetType(Integer), , , , , , "The button number of the assigned button."))

      m_DbFields.Add(New DBField(TableName, Fields.CiscoPhoneGUID.ToString, True, GetType(Guid), , , , , , "Relates to the Cisco Phone that this directory number is installed on."))
      m_DbFields.Add(New DBField(TableName, Fields.CiscoDirectoryGUID.ToString, True, GetType(Guid), , , , , , "Relates to the directory number that is installed on this button."))

      m_DbFields.Add(New DBField(TableName, Fields.Line_Registration_Status.ToString, False, GetType(String), 128, , , , DBField.SqlAggregateType.NoSet, "Lines registration status, (eg. Registered, Unregistered, Unknown, etc)."))

      ' Boolean column whose default is DbFieldDefault.Zero.
      m_DbFields.Add(New DBField(TableName, Fields.Unassigned.ToString, True, GetType(Boolean), , DbFieldDefault.Zero))

      Return m_DbFields
    End Function

    ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' As in CiscoPhone, only GUID gets a UNIQUE constraint, and the table must already exist in
    ''' dsNew.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Me.Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      'If a Phone is deleted in a CUCM sync we need these removed too.
      CiscoPhone.RelateToGUID(dsNew, TableName, Me.Fn(Fields.CiscoPhoneGUID), Rule.Cascade, Rule.Cascade)

      ' The directory link uses Rule.None, so unlike the phone link, deleting or changing a
      ' directory row is not propagated to its buttons.
      CiscoDirectory.RelateToGUID(dsNew, TableName, Me.Fn(Fields.CiscoDirectoryGUID), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' One non-unique index on each of the two columns that the foreign keys above are built on.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Me.Fn(Fields.CiscoPhoneGUID)})
      ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Me.Fn(Fields.CiscoDirectoryGUID)})
    End Sub

    ''' <summary>
    ''' Reports a single deleted column, CiscoRoutePartitionGuid.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim l As New List(Of Utility.ChangeSchemaItem)
      l.Add(Utility.ChangeSchemaItem.DeletedField("CiscoRoutePartitionGuid", New Date(2021, 8, 5)))
      Return l
    End Function

    ''' <summary>
    ''' Same enum-name lookup as in CiscoPhone; Label has no column added in GetFields.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Same naming rule as CiscoPhone.Fn, with an optional table-name prefix joined by a period.
    ''' </summary>
    ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim result As String = WhichField.ToString
        If IncludeTableInName Then
          result = Me.TableName & "." & result
        End If
        Return result
      End Get
    End Property

    Public ReadOnly Property Description As String
      Get
        Return "A directory button on a Cisco Phone."
      End Get
    End Property
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property


#End Region

      ''' <summary>
      ''' Label has no matching column in GetFields, unlike the other members.
      ''' </summary>
      Public Enum Fields
          CiscoPhoneGUID
          GUID
          Button_Number
          CiscoDirectoryGUID
          Line_Registration_Status
          Unassigned
          Label
      End Enum
  End Class

End Namespace
