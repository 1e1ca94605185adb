' Defines the schema of a table that holds device-information settings for Cisco phones, and
' applies that schema to a DataSet. GetFields lists the columns: mostly optional GUID links to
' lookup tables, plus Boolean flags, Byte settings picked from static dropdown enumerations, and a
' few strings. DBFields builds that collection on first use and keeps it in m_DbFields. Column
' names are the Fields enum member names, read through Fn and the default indexer, so each member
' is both a lookup key and a column name. CreateForeignKeyConstraints links the table to its phone
' and lookup tables, and CreateTableConstraints makes GUID and CiscoPhoneGuid unique.
' GetMetaProperties names CiscoPhone as the required parent for switch sync.
Imports System.Collections.Generic
Imports System.Collections.ObjectModel
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.DTO.Table.CiscoPhone.StaticDropdowns
Imports Unique.Meta.DBSchema
Imports Unique.Meta.DBSchema.MetaSchemaProperties
Imports Unique.DTO.Table


Namespace Schema
''' <summary>
'''   Cisco Device Information Group Schema
''' </summary>
''' <remarks>
'''   Description:/n
'''   Represents the device information group table within this application database.
'''   USAGE:/n
'''   . . USE THE <CiscoDeviceInformationGroup.TableName> TO GET THE TABLE.
''' </remarks>
Partial Public Class CiscoDeviceInformationGroup
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    ''' <summary>
    ''' Sets no state; the field collection is built lazily by DBFields, not here.
    ''' </summary>
    Public Sub New()
    End Sub

#Region " Public Functions "
    ''' <summary>
    ''' Return the meta properties of this table.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        ' A new MetaSchemaProperties is built on every call, so callers never share or mutate a
        ' cached instance.
        Dim MetaProps As New MetaSchemaProperties
        MetaProps.ActionClass.Add("SetManagement")
        ' Marks the table as part of switch sync; the next line makes each row depend on a parent
        ' CiscoPhone row found through CiscoPhoneGuid.
        MetaProps.SwitchSyncProps.Included = True
        ' Fn is called with False, so the parent link is given as the bare column name (e.g.
        ' "CiscoPhoneGuid") rather than one prefixed with the table name.
        MetaProps.SwitchSyncProps.AddRequiredParent("CiscoPhone", Fn(Fields.CiscoPhoneGuid, False), "")
        Return MetaProps
    End Function

    ''' <summary>
    ''' Create certain table constraints.
    ''' </summary>
    ''' <param name="dsNew">Dataset</param>
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The phone link is the only relation given Rule.Cascade for both rule arguments, so
        ' changes to a CiscoPhone row are carried to its device-information row; together with the
        ' unique constraint on CiscoPhoneGuid, each phone has at most one row here.
        CiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoPhoneGuid), Rule.Cascade, Rule.Cascade)
        ' This and every later relation pass Rule.None for both rules, so changes to a lookup row
        ' are not propagated to the rows that reference it.
        CiscoDevicePool.RelateToGUID(dsNew, TableName, Fn(Fields.DevicePoolGuid), Rule.None, Rule.None)
        CiscoCommonDeviceConfiguration.RelateToGUID(dsNew, TableName, Fn(Fields.CommonDeviceConfigurationGuid), Rule.None, Rule.None)
        CiscoSoftKeyTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.SoftkeyTemplateGuid), Rule.None, Rule.None)
        CiscoCommonPhoneProfile.RelateToGUID(dsNew, TableName, Fn(Fields.CommonPhoneProfileGuid), Rule.None, Rule.None)

        '--Calling search Space guid.
        CiscoCallingSearchSpace.RelateToGUID(dsNew, TableName, Fn(Fields.CallingSearchSpaceGuid), Rule.None, Rule.None)

        '--AAR Calling search Space guid.
        CiscoCallingSearchSpace.RelateToGUID(dsNew, TableName, Fn(Fields.AARCallingSearchSpaceGuid), Rule.None, Rule.None)

        '--Media Resource guid.
        CiscoMediaResourceGroupList.RelateToGUID(dsNew, TableName, Fn(Fields.MediaResourceGroupListGuid), Rule.None, Rule.None)

        '--User Hold MOH Audio Source guid.
        CiscoHoldMOHAudioSource.RelateToGUID(dsNew, TableName, Fn(Fields.UserHoldMohAudioSourceGuid), Rule.None, Rule.None)

        '--Network Hold MOH Audio Source guid.
        CiscoHoldMOHAudioSource.RelateToGUID(dsNew, TableName, Fn(Fields.NetworkHoldMohAudioSourceGuid), Rule.None, Rule.None)

        '--Location guid.
        CiscoLocation.RelateToGUID(dsNew, TableName, Fn(Fields.LocationGuid), Rule.None, Rule.None)

        '--AAR Group guid.
        CiscoAarGroup.RelateToGUID(dsNew, TableName, Fn(Fields.AARGroupGuid), Rule.None, Rule.None)

        '--User Locale guid.
        CiscoUserLocale.RelateToGUID(dsNew, TableName, Fn(Fields.UserLocaleGuid), Rule.None, Rule.None)

        '--Network Locale guid.
        CiscoNetworkLocale.RelateToGUID(dsNew, TableName, Fn(Fields.NetworkLocaleGuid), Rule.None, Rule.None)

        '--Owner User ID guid.
        CiscoOwnerUserId.RelateToGUID(dsNew, TableName, Fn(Fields.OwnerUserIdGuid), Rule.None, Rule.None)

        '--Services provisioning guid.
        CiscoServicesProvisioning.RelateToGUID(dsNew, TableName, Fn(Fields.ServicesProvisioningGuid), Rule.None, Rule.None)

        '--Single button barge guid.
        CiscoSingleButtonBarge.RelateToGUID(dsNew, TableName, Fn(Fields.SingleButtonBargeGuid), Rule.None, Rule.None)

        '--Geolocation guid.
        CiscoGeolocation.RelateToGUID(dsNew, TableName, Fn(Fields.GeolocationGuid), Rule.None, Rule.None)

    End Sub
#End Region

#Region "Private Functions"
    ''' <summary>
    '''   Read table fields
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' Assigns the shared m_DbFields before filling it, so any call replaces the cached
        ' collection with a fresh one; DBFields calls this only when m_DbFields is Nothing.
        m_DbFields = New DBFieldCollection

        ' Primary identifier column, given a size of 0 and DbFieldDefault.NewGuid so a new GUID is
        ' the default value for new rows.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid))
        ' Unlike the other GUID columns, CiscoPhoneGuid gets no p_schemaRelationship here; its
        ' link to CiscoPhone is made only in CreateForeignKeyConstraints and in the meta
        ' properties. The third argument is True only for GUID, CiscoPhoneGuid, Device_Is_Enabled,
        ' Device_Is_Trusted and Device_Name, and False for every other column.
        m_DbFields.Add(New DBField(TableName, Fields.CiscoPhoneGuid.ToString, True, GetType(Guid), p_fieldDescription:="CiscoPhone record guid"))

        '--Device Is Enabled 
        m_DbFields.Add(New DBField(TableName, Fields.Device_Is_Enabled.ToString, True, GetType(Boolean),
                                   p_fieldDescription:="Device is enabled in switch."))

        '--Device_Is_Trusted 
        m_DbFields.Add(New DBField(TableName, Fields.Device_Is_Trusted.ToString, True, GetType(Boolean),
                                   p_fieldDescription:="Device is trusted in switch."))

        '--Device_Name 
        m_DbFields.Add(New DBField(TableName, Fields.Device_Name.ToString, True, GetType(String), 128,
             p_fieldDescription:="Device Name in Cisco."))

        '-- Description
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String),
            p_fieldDescription:="Description in Cisco."))

        '-- DevicePoolGuid
        m_DbFields.Add(New DBField(TableName, Fields.DevicePoolGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoDevicePool.GUIDRelationship,
                                   p_fieldDescription:="Device Pool guid"))

        '-- CommonDeviceConfigurationGuid
        m_DbFields.Add(New DBField(TableName, Fields.CommonDeviceConfigurationGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoCommonDeviceConfiguration.GUIDRelationship,
                                   p_fieldDescription:="Common Device Configuration guid"))

        '-- SoftkeyTemplateGuid
        m_DbFields.Add(New DBField(TableName, Fields.SoftkeyTemplateGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoSoftKeyTemplate.GUIDRelationship,
                                   p_fieldDescription:="Soft Key Template guid"))

        '-- CommonPhoneProfileGuid
        m_DbFields.Add(New DBField(TableName, Fields.CommonPhoneProfileGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoCommonPhoneProfile.GUIDRelationship,
                                   p_fieldDescription:="Common Phone Profile guid"))

        '--CallingSearchSpaceGuid
        m_DbFields.Add(New DBField(TableName, Fields.CallingSearchSpaceGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoCallingSearchSpace.GUIDRelationship("Calling Search Space"),
                                   p_fieldDescription:="Calling Search Space guid"))

        '--AARCallingSearchSpaceGuid
        m_DbFields.Add(New DBField(TableName, Fields.AARCallingSearchSpaceGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoCallingSearchSpace.GUIDRelationship("AAR Calling Search Space"),
                                   p_fieldDescription:="AAR Calling Search Space guid"))

        '--MediaResourceGroupListGuid 
        m_DbFields.Add(New DBField(TableName, Fields.MediaResourceGroupListGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoMediaResourceGroupList.GUIDRelationship,
                                   p_fieldDescription:="Media Resource Group List guid"))

        '--UserHoldMohAudioSourceGuid
        m_DbFields.Add(New DBField(TableName, Fields.UserHoldMohAudioSourceGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoHoldMOHAudioSource.GUIDRelationship("User Hold MOH Audio Source"),
                                   p_fieldDescription:="MOH Audio Source user guid"))

        '--NetworkHoldMohAudioSourceGuid
        m_DbFields.Add(New DBField(TableName, Fields.NetworkHoldMohAudioSourceGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoHoldMOHAudioSource.GUIDRelationship("Network Hold MOH Audio Source"),
                                   p_fieldDescription:="MOH Audio Source Network guid"))

        '--LocationGuid
        m_DbFields.Add(New DBField(TableName, Fields.LocationGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoLocation.GUIDRelationship,
                                   p_fieldDescription:="Cisco Location guid"))

        '--AARGroupGuid 
        m_DbFields.Add(New DBField(TableName, Fields.AARGroupGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoAarGroup.GUIDRelationship,
                                   p_fieldDescription:="AAR Group guid"))

        '--UserLocaleGuid 
        m_DbFields.Add(New DBField(TableName, Fields.UserLocaleGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoUserLocale.GUIDRelationship,
                                   p_fieldDescription:="User Locale guid"))

        '--NetworkLocaleGuid
        m_DbFields.Add(New DBField(TableName, Fields.NetworkLocaleGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoNetworkLocale.GUIDRelationship,
                                   p_fieldDescription:="Network Locale guid"))

        '--Built_In_Bridge 
        m_DbFields.Add(New DBField(TableName, Fields.Built_In_Bridge.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefaultNone)),
                                                      p_fieldDescription:="Built in Bridge value."))

        '--Privacy 
        m_DbFields.Add(New DBField(TableName, Fields.Privacy.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefault)),
                                                      p_fieldDescription:="Privacy value."))

        '--Device_Mobility_Mode 
        m_DbFields.Add(New DBField(TableName, Fields.Device_Mobility_Mode.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefaultNotSelected)),
                                                      p_fieldDescription:="Device Mobility Mode value."))

        '--Owner 
        m_DbFields.Add(New DBField(TableName, Fields.Owner.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.UserAnonymous)),
                                                      p_fieldDescription:="Owner value."))

        '--OwnerUserIdGuid
        m_DbFields.Add(New DBField(TableName, Fields.OwnerUserIdGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoOwnerUserId.GUIDRelationship(Nothing),
                                   p_fieldDescription:="Owner User ID guid"))

        '--Phone_Personalization 
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Personalization.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledDefaultNone)),
                                                      p_fieldDescription:="Owner value."))

        '--Services_Provisioning 
        m_DbFields.Add(New DBField(TableName, Fields.ServicesProvisioningGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoServicesProvisioning.GUIDRelationship,
                                   p_fieldDescription:="Services Provisioning guid"))

        '--Phone_Load_Name  
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Load_Name.ToString, False, GetType(String), 128,
             p_fieldDescription:="Phone Load Name in Cisco."))


        '--SingleButtonBargeGuid
        m_DbFields.Add(New DBField(TableName, Fields.SingleButtonBargeGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoSingleButtonBarge.GUIDRelationship,
                                   p_fieldDescription:="Single button barge guid"))

        '--Join_Across_Lines  
        m_DbFields.Add(New DBField(TableName, Fields.Join_Across_Lines.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefault)),
                                                      p_fieldDescription:="Join across lines value."))


        '--User_Trusted_Relay_Point 
        m_DbFields.Add(New DBField(TableName, Fields.User_Trusted_Relay_Point.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefault)),
                                                      p_fieldDescription:="User_Trusted_Relay_Point."))

        '--BLF_Audible_Alert_Setting_Phone_Idle   
        m_DbFields.Add(New DBField(TableName, Fields.BLF_Audible_Alert_Setting_Phone_Idle.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefault)),
                                                      p_fieldDescription:="BLF_Audible_Alert_Setting_Phone_Idle value."))


        '--BLF_Audible_Alert_Setting_Phone_Busy   
        m_DbFields.Add(New DBField(TableName, Fields.BLF_Audible_Alert_Setting_Phone_Busy.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefault)),
                                                      p_fieldDescription:="BLF_Audible_Alert_Setting_Phone_Busy value."))

        '--Always_Use_Prime_Line   
        m_DbFields.Add(New DBField(TableName, Fields.Always_Use_Prime_Line.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefault)),
                                                      p_fieldDescription:="Always_Use_Prime_Line value."))


        '--Always_Use_Prime_Line_for_Voice_Message   
        m_DbFields.Add(New DBField(TableName, Fields.Always_Use_Prime_Line_for_Voice_Message.ToString, False, GetType(Byte),
                                   p_dropdownClass:=New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.CiscoPhone.StaticDropdowns.OnOffDefault)),
                                                      p_fieldDescription:="Always_Use_Prime_Line_for_Voice_Message value."))


        '-- GeolocationGuid 
        m_DbFields.Add(New DBField(TableName, Fields.GeolocationGuid.ToString, False, GetType(Guid),
                       p_schemaRelationship:=CiscoGeolocation.GUIDRelationship,
                                   p_fieldDescription:="Geolocation guid"))

        '--Allow_Control_of_Device_from_CTI 
        m_DbFields.Add(New DBField(TableName, Fields.Allow_Control_of_Device_from_CTI.ToString, False, GetType(Boolean),
                                   p_fieldDescription:="Allow_Control_of_Device_from_CTI in switch."))

        '--Logged_Into_Hunt_Group 
        m_DbFields.Add(New DBField(TableName, Fields.Logged_Into_Hunt_Group.ToString, False, GetType(Boolean),
                                   p_fieldDescription:="Logged_Into_Hunt_Group in switch."))

        '--Remote_Device 
        m_DbFields.Add(New DBField(TableName, Fields.Remote_Device.ToString, False, GetType(Boolean),
                                   p_fieldDescription:="Remote_Device in switch."))

        '--Protected_Device 
        m_DbFields.Add(New DBField(TableName, Fields.Protected_Device.ToString, False, GetType(Boolean),
                                   p_fieldDescription:="Protected Device in switch."))


        '--Require_Off_Premise_Location 
        m_DbFields.Add(New DBField(TableName, Fields.Require_Off_Premise_Location.ToString, False, GetType(Boolean),
                                   p_fieldDescription:="Require_Off_Premise_Location in switch."))


        ' Returns the same instance that was just stored in m_DbFields, so the assignment in
        ' DBFields keeps that object and does not make a copy.
        Return m_DbFields

    End Function

    ''' <summary>
    '''   Create any unique indexes to enforce uniques on this table.
    ''' </summary>
    ''' <param name="dsNew">Dataset being used to create the schema.</param>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        '--Set unique GUID and Cisco Phone Guid.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' Two separate single-column constraints rather than one composite constraint, so GUID and
        ' CiscoPhoneGuid must each be unique on their own; a second row for the same phone is
        ' rejected even if its GUID differs.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CiscoPhoneGuid)})
    End Sub

    ''' <summary>
    ''' Adds nothing; the only uniqueness rules for this table come from the constraints made in
    ''' CreateTableConstraints.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

#Region " Field collection Properties"

    '--Add fields to the collection. All fields will begin with the TableName in the property.
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            ' The key is the bare enum name, matching how GetFields registers each column; for
            ' example, Fields.Privacy looks up "Privacy". Going through DBFields builds the
            ' collection first if it has not been built yet.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

#End Region

#Region " IClsDataDefinition "

    '-- Description of how this table differs and why we use it. --
    Public ReadOnly Property Description As String
        Get
            ' Fixed text returned for every instance; nothing in the schema depends on it.
            Return "Device Pools used for the Cisco Sync."
        End Get
    End Property

    ''' <summary>
    '''   This table can be made visible to the user.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            ' Always True; no field or argument can change it.
            Return True
        End Get
    End Property


    ''' <summary>
    '''   Returns a prefixed value from the field enumerator
    ''' </summary>
    ''' <param name="WhichField">Field of the enumeration.</param>
    ''' <param name="IncludeTableInName">Pass-in True to include the table in the returned field name.</param>
    ''' <value>Return a field name from the enumeration.</value>
    ''' <returns>String value of the name of the field which corresponds to the enumeration.</returns>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            ' Enum member names are used verbatim as column names, so renaming a member renames
            ' the column everywhere Fn is used.
            Dim CodeFn As String = WhichField.ToString
            ' For example, Fn(Fields.Device_Name) returns "Device_Name", and
            ' Fn(Fields.Device_Name, True) returns TableName & ".Device_Name"; only an explicit
            ' True adds the prefix.
            If IncludeTableInName = True Then CodeFn = TableName & "." & CodeFn
            Return CodeFn
        End Get
    End Property

    ''' <summary>
    '''   Return the collection of fields.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' Lazy build: the first read calls GetFields, and later reads return the cached
            ' collection until m_DbFields is reset.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    '''   Return the name of the table.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            ' Every schema call (relations, constraints, field definitions) goes through
            ' TableName, so it returns the value held in TblName.
            Return TblName
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Only member names are used in this class, through ToString, so reordering members has no
    ''' effect on this code; renaming or removing a member changes a column name and breaks every
    ''' Fn, indexer and GetFields reference to it. A member without a matching DBField in GetFields
    ''' would make the indexer lookup fail to find a column.
    ''' </summary>
    Public Enum Fields
        CiscoPhoneGuid
        DevicePoolGuid
        CommonDeviceConfigurationGuid
        SoftkeyTemplateGuid
        CommonPhoneProfileGuid
        CallingSearchSpaceGuid
        AARCallingSearchSpaceGuid
        MediaResourceGroupListGuid
        UserHoldMohAudioSourceGuid
        NetworkHoldMohAudioSourceGuid
        LocationGuid
        AARGroupGuid
        UserLocaleGuid
        NetworkLocaleGuid
        OwnerUserIdGuid
        ServicesProvisioningGuid
        GeolocationGuid
        ''' <summary>
        ''' GUID is the row's own identifier, given NewGuid as its default in GetFields; every
        ''' member ending in Guid other than GUID and CiscoPhoneGuid refers to a lookup table
        ''' through the relations made in CreateForeignKeyConstraints.
        ''' </summary>
        GUID
        Device_Is_Enabled
        Device_Is_Trusted
        Device_Name
        Description
        ''' <summary>
        ''' The Byte-typed members from here through Always_Use_Prime_Line_for_Voice_Message (except
        ''' Phone_Load_Name, a string, and SingleButtonBargeGuid, a GUID link) store a value chosen
        ''' from a StaticDropdowns enumeration given to each DBField, such as OnOffDefault or
        ''' UserAnonymous.
        ''' </summary>
        Built_In_Bridge
        Privacy
        Device_Mobility_Mode
        Owner
        Phone_Personalization
        Phone_Load_Name
        SingleButtonBargeGuid
        Join_Across_Lines
        User_Trusted_Relay_Point
        BLF_Audible_Alert_Setting_Phone_Idle
        BLF_Audible_Alert_Setting_Phone_Busy
        Always_Use_Prime_Line
        Always_Use_Prime_Line_for_Voice_Message
        ''' <summary>
        ''' The last five members are plain Boolean flags with no dropdown class, like
        ''' Device_Is_Enabled and Device_Is_Trusted, which unlike these five get True as their third
        ''' argument in GetFields.
        ''' </summary>
        Allow_Control_of_Device_from_CTI
        Logged_Into_Hunt_Group
        Remote_Device
        Protected_Device
        Require_Off_Premise_Location
    End Enum
End Class
End Namespace

'-- End of file
