' Describes the CTI route point table to the schema framework: its columns, unique key, foreign
' keys, index and switch sync metadata. The Fields enum is the single source of column names.
' GetFields turns each member into a DBField, and Fn and the default indexer map a member back to
' its name or its DBField. DBFields builds the column list on first read and caches it in
' m_DbFields. CreateTableConstraints and CreateIndexes find their table in the given DataSet by
' TableName, and the shared RelateToGUID lets other tables point a foreign key at this table's
' GUID.
Namespace Schema
Partial Public Class CiscoCtiRoutePoint
    'All tables that will be inherited from this table
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition
    ''' <summary>
    ''' Cached column list. It is Nothing until DBFields is first read, then filled by GetFields and
    ''' reused for the life of the instance.
    ''' </summary>
    Private m_DbFields As Utilities.DBFieldCollection

    ''' <summary>
    ''' Builds new metadata on each call. Rows are handled by the SetManagement action class and are
    ''' included in switch sync. There they need a parent row in StandardSetCiscoPhoneAssoc whose
    ''' CiscoCtiGuid matches this table's GUID, and sync must load CUCMGUID and Device_Name.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim retVal As New Meta.DBSchema.MetaSchemaProperties
        retVal.ActionClass.Add("SetManagement")
        retVal.SwitchSyncProps.AddRequiredParent("StandardSetCiscoPhoneAssoc", Fn(Fields.GUID), Unique.CAIRS.Common.Schema.StandardSetCiscoPhoneAssoc.Fields.CiscoCtiGuid.ToString)
        retVal.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CUCMGUID))
        retVal.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Device_Name))

        retVal.SwitchSyncProps.Included = True
        Return retVal
    End Function

    ''' <summary>
    ''' Every DataSet table lookup and every table-qualified field name in this class goes through
    ''' this value.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Creates a new collection, adds one DBField per column in the order written, stores it in
    ''' m_DbFields and returns it. Each column name is a Fields member's ToString, which is what
    ''' lets Fn and DBFieldItem find it again, so adding a column needs both a Fields member and an
    ''' Add here.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection

        ' Reference Field
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.NewGUID))
        ' GUID from Cisco CUCM DB - route point is a phone
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.CUCMGUID.ToString, False, GetType(Guid), , , , , , "The GUID of the phone in the CUCM database"))

        ' SwitchGUID - To what switch is this associated?
        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , Switch.GUIDRelationship(Nothing), , , "The GUID for the Cisco Switch."))
        ' VB is case-insensitive, so tablename here and below is the same TableName property as
        ' Me.TableName.
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.IP_Address.ToString, False, GetType(String), 128, , , , , "IP address of the phone."))

        m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Device_Name.ToString, True, GetType(String), 128, , , , , "Device name of the phone"))

        m_DbFields.Add(New Utilities.DBField(tablename, Fields.Description.ToString, False, GetType(String), 128, , , , , "Description of the phone"))

        ' The Guid columns that pass another table's GUIDRelationship here match the columns
        ' linked in CreateForeignKeyConstraints. When adding one, update both places so the column
        ' metadata and the DataSet relations agree. CUCMGUID takes no relationship because it
        ' holds an identifier from the CUCM database, not a row key in this schema.
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.DevicePoolGuid.ToString, False, GetType(Guid), , , CiscoDevicePool.GUIDRelationship, , , "Device Pool guid"))

        m_DbFields.Add(New Utilities.DBField(tablename, Fields.CommonDeviceConfigurationGuid.ToString, False, GetType(Guid), , , CiscoCommonDeviceConfiguration.GUIDRelationship, , , "Common Device Configuration guid"))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.CallingSearchSpaceGuid.ToString, False, GetType(Guid), , , CiscoCallingSearchSpace.GUIDRelationship, , , "Calling Search Space guid"))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.LocationGuid.ToString, False, GetType(Guid), , , CiscoLocation.GUIDRelationship, , , "Cisco Location guid"))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.UserLocaleGuid.ToString, False, GetType(Guid), , , CiscoUserLocale.GUIDRelationship, , , "User Locale guid"))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.MediaResourceGroupListGuid.ToString, False, GetType(Guid), , , CiscoMediaResourceGroupList.GUIDRelationship, , , "Media Resource Group List guid"))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.NetworkHoldMohAudioSourceGuid.ToString, False, GetType(Guid), , , CiscoHoldMOHAudioSource.GUIDRelationship, , , "MOH Audio Source Network guid"))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.UserHoldMohAudioSourceGuid.ToString, False, GetType(Guid), , , CiscoHoldMOHAudioSource.GUIDRelationship, , , "MOH Audio Source user guid"))

        ' Stored as a Byte and edited through the OnOffDefault dropdown type declared for
        ' CiscoPhone, so this column shares the phone table's dropdown values instead of defining
        ' its own.
        m_DbFields.Add(New Utilities.DBField(tablename, CiscoCtiRoutePoint.Fields.Use_Trusted_Relay_Point.ToString, False, GetType(Byte), , , , , , "Use_Trusted_Relay_Point value.", , New Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefault))))

        ' This is a second reference to CiscoCallingSearchSpace, separate from
        ' CallingSearchSpaceGuid, and it gets its own relation at the end of
        ' CreateForeignKeyConstraints.
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.CallingPartyTransformationCssGuid.ToString, False, GetType(Guid), , , CiscoCallingSearchSpace.GUIDRelationship(), , , "CallingPartyTransformation calling search space guid"))

        m_DbFields.Add(New Utilities.DBField(tablename, Fields.GeolocationGuid.ToString, False, GetType(Guid), , , CiscoGeolocation.GUIDRelationship, , , "Geolocation guid"))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.Use_Device_Pool_Calling_Party_Transformation_CSS.ToString, False, GetType(Boolean), , , , , , "Use_Device_Pool_Calling_Party_Transformation_CSS in switch."))

        ' Local tracking fields - Begin
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.Sync_Status.ToString, False, GetType(String), 128, , , , , "Status of the Phone i.e new, in sync, Removed"))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.Status_Date.ToString, False, GetType(DateTime), , , , , , "Last time the status was updated, probably due to a sync"))

        ' Status values from UCM - Begin:
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.Registration_Status.ToString, False, GetType(String), 128, , , , , "Registration status from RIS service (eg. Registered, Unknown, Paritial Registered, Rejected, etc)."))

        m_DbFields.Add(New Utilities.DBField(tablename, Fields.CTI_Miscellaneous_1.ToString, False, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.CTI_Miscellaneous_2.ToString, False, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.CTI_Miscellaneous_3.ToString, False, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.CTI_Miscellaneous_4.ToString, False, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))
        m_DbFields.Add(New Utilities.DBField(tablename, Fields.CTI_Miscellaneous_5.ToString, False, GetType(String), 256, , , , , "Miscellaneous information related to the phone."))
        ' Status values from UCM - End.

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Links each Guid reference column to its parent table's GUID. Both the delete and update
    ''' rules are System.Data.Rule.None, so a change to a parent row is not carried through to the
    ''' rows here.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Phones Table
        CiscoDevicePool.RelateToGUID(dsNew, Me.TableName, Fn(Fields.DevicePoolGuid), Rule.None, Rule.None)
        CiscoCommonDeviceConfiguration.RelateToGUID(dsNew, Me.TableName, Fn(Fields.CommonDeviceConfigurationGuid), Rule.None, Rule.None)
        CiscoCallingSearchSpace.RelateToGUID(dsNew, Me.TableName, Fn(Fields.CallingSearchSpaceGuid), Rule.None, Rule.None)
        CiscoMediaResourceGroupList.RelateToGUID(dsNew, Me.TableName, Fn(Fields.MediaResourceGroupListGuid), Rule.None, Rule.None)
        ' Both hold-music columns point at the same parent table, so that table receives two
        ' separate relations from this one.
        CiscoHoldMOHAudioSource.RelateToGUID(dsNew, Me.TableName, Fn(Fields.UserHoldMohAudioSourceGuid), Rule.None, Rule.None)
        CiscoHoldMOHAudioSource.RelateToGUID(dsNew, Me.TableName, Fn(Fields.NetworkHoldMohAudioSourceGuid), Rule.None, Rule.None)
        CiscoLocation.RelateToGUID(dsNew, Me.TableName, Fn(Fields.LocationGuid), Rule.None, Rule.None)
        CiscoGeolocation.RelateToGUID(dsNew, Me.TableName, Fn(Fields.GeolocationGuid), Rule.None, Rule.None)
        Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
        CiscoUserLocale.RelateToGUID(dsNew, Me.TableName, Fn(Fields.UserLocaleGuid), Rule.None, Rule.None)

        CiscoCallingSearchSpace.RelateToGUID(dsNew, Me.TableName, Fn(Fields.CallingPartyTransformationCssGuid), Rule.None, Rule.None)
    End Sub

    ''' <summary>
    ''' The default indexer and the framework's DataFields both read through here. The collection is
    ''' built on the first call and the same instance is returned afterwards.
    ''' </summary>
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    '------------------------------------------------------
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' GUID is the only column made unique here; CUCMGUID and Device_Name get no unique
        ' constraint.
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))

    End Sub


    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        '--------------------------------------------------------------

        Dim TmpIndexArgs As New Utilities.ADOMod.BuildIndexArgs
        ' A non-unique, nonclustered index keyed on SwitchGUID, with Device_Name and IP_Address
        ' added as include fields. This serves lookups of a switch's route points that also read
        ' those two columns.
        With TmpIndexArgs
            .Table = dsNew.Tables(Me.TableName)
            .ClusterOption = Utilities.ADOMod.ClusterType.NonClustered
            .SetFieldsToIndex(Fn(Fields.SwitchGUID))
            .SetAdditionalIncludeFieldsInIndex(Fn(Fields.Device_Name), Fn(Fields.IP_Address))
        End With
        Utilities.ADOMod.CreateIndexNonUnique(TmpIndexArgs)
    End Sub


    ' Syntax to access the field
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            ' Looks the column up by the enum member's name, which matches because GetFields names
            ' every column the same way. For example, Me(Fields.IP_Address) returns the DBField
            ' named "IP_Address".
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the column name for a member, qualified on request. Fn(Fields.GUID) gives "GUID",
    ''' and Fn(Fields.GUID, True) gives TableName followed by ".GUID".
    ''' </summary>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tmpFieldName As String = WhichField.ToString
            If IncludeTableInName Then
                tmpFieldName = TableName & "." & tmpFieldName
            End If
            Return tmpFieldName
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Cisco CTI Phones table gives us a list of CTI devices in the CUCM"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Lets another table's Guid column reference this table. A temporary instance supplies this
    ''' table's name and its GUID column name, and a foreign key is then created from
    ''' p_GUIDFieldToRelate in p_TableToRelate to that GUID, using the caller's delete and update
    ''' rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
    ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim TmpTableClass As New CiscoCtiRoutePoint
        Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TmpTableClass.TableName, p_GUIDFieldToRelate, _
                                      TmpTableClass.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
    ''' <summary>
    ''' In this class the members are used only through ToString, so their numeric values do not
    ''' matter. Column order follows the Add calls in GetFields, not this list; for example,
    ''' Use_Trusted_Relay_Point is last here but added mid-list there.
    ''' </summary>
    Public Enum Fields
        GUID
        CUCMGUID
        Device_Name
        SwitchGUID
        IP_Address
        Description
        DevicePoolGuid
        CommonDeviceConfigurationGuid
        CallingSearchSpaceGuid
        LocationGuid
        UserLocaleGuid
        MediaResourceGroupListGuid
        NetworkHoldMohAudioSourceGuid
        UserHoldMohAudioSourceGuid
        CallingPartyTransformationCssGuid
        GeolocationGuid
        Use_Device_Pool_Calling_Party_Transformation_CSS
        Sync_Status
        Status_Date
        Registration_Status
        CTI_Miscellaneous_1
        CTI_Miscellaneous_2
        CTI_Miscellaneous_3
        CTI_Miscellaneous_4
        CTI_Miscellaneous_5
        Use_Trusted_Relay_Point
    End Enum
End Class
End Namespace
