' Defines the schema of a table that holds the device-information settings of a Cisco phone
' standard set template, one row per template. GetFields builds the column list from the Fields
' enum, DBFields builds it on first read and keeps it in m_DbFields, and DBFieldItem and Fn turn
' enum members into those columns and into column name strings. CreateTableConstraints and
' CreateForeignKeyConstraints then work on a DataSet that already holds the table, making the
' template reference unique and tying it to the parent template table with cascade rules. Column
' names are the enum member names, so renaming a member renames its column.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.DTO.Table
Imports Unique.DTO.Table.CiscoPhone.StaticDropdowns
Imports Unique.DTO.CommonType


Namespace Schema
Partial Public Class StandardSetTemplateCiscoPhoneDeviceInformationGroup
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition


    ''' <summary>
    ''' Builds a new MetaSchemaProperties on each call and adds the single action class
    ''' StandardSetTemplate, so no two callers share the same instance.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Results As New MetaSchemaProperties

        Results.ActionClass.Add("StandardSetTemplate")

        Return Results

    End Function

#Region "Schema Table Definition"

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            ' Every DBField, every table-qualified Fn result and both constraint methods read the
            ' name through this property, so they all agree on it.
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Creates a fresh collection and assigns it to m_DbFields before filling it, so calling this
    ''' again replaces any earlier list rather than appending to it.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' The third argument is True only for GUID and StandardSetTemplateCiscoPhoneGUID, and only
        ' GUID gets the UniqueIdentifier default, so the template reference gets no default from
        ' the schema.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.UniqueIdentifier))
        m_DbFields.Add(New DBField(TableName, Fields.StandardSetTemplateCiscoPhoneGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "The related set template."))
        m_DbFields.Add(New DBField(TableName, Fields.Device_Is_Enabled.ToString, False, GetType(Boolean), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Device is enabled in switch."))
        m_DbFields.Add(New DBField(TableName, Fields.Device_Is_Trusted.ToString, False, GetType(Boolean), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Device is trusted in switch."))
        ' Description is a string column passed a size of 0, while the other name columns pass 64,
        ' and Phone_Load_Name passes 128.
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Description in Cisco."))
        m_DbFields.Add(New DBField(TableName, Fields.Device_Pool.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Device Pool name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Common_Device_Configuration.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Softkey_Template.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Common_Phone_Profile.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Calling_Search_Space.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.AAR_Calling_Search_Space.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Media_Resource_Group_List.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.User_Hold_MOH_Audio_Source.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Network_Hold_MOH_Audio_Source.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Location.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.AAR_Group.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.User_Locale.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Network_Locale.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        ' Each Byte column carries a DropdownManagerClass built from an enum type, pairing the
        ' stored byte with that enum; the enums differ per column, for example OnOffDefaultNone
        ' here and OnOffDefault for Privacy.
        m_DbFields.Add(New DBField(TableName, Fields.Built_In_Bridge.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Built in Bridge value.", , New DBField.DropdownManagerClass(GetType(OnOffDefaultNone))))
        m_DbFields.Add(New DBField(TableName, Fields.Privacy.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Privacy value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault))))
        m_DbFields.Add(New DBField(TableName, Fields.Device_Mobility_Mode.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Device Mobility Mode value.", , New DBField.DropdownManagerClass(GetType(OnOffDefaultNotSelected))))
        ' Owner is a byte choice from UserAnonymous, while the user id itself goes in the separate
        ' 64-character string column Owner_User_Id on the next line.
        m_DbFields.Add(New DBField(TableName, Fields.Owner.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Owner value.", , New DBField.DropdownManagerClass(GetType(UserAnonymous))))
        m_DbFields.Add(New DBField(TableName, Fields.Owner_User_Id.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Personalization.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Owner value.", , New DBField.DropdownManagerClass(GetType(EnabledDisabledDefaultNone))))
        m_DbFields.Add(New DBField(TableName, Fields.Services_Provisioning.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        ' This is the only column with a length of 128; the other sized string columns use 64.
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Load_Name.ToString, False, GetType(String), 128, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Phone Load Name in Cisco."))
        m_DbFields.Add(New DBField(TableName, Fields.Single_Button_Barge.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        m_DbFields.Add(New DBField(TableName, Fields.Join_Across_Lines.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Join across lines value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault))))
        m_DbFields.Add(New DBField(TableName, Fields.User_Trusted_Relay_Point.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "User_Trusted_Relay_Point.", , New DBField.DropdownManagerClass(GetType(OnOffDefault))))
        m_DbFields.Add(New DBField(TableName, Fields.BLF_Audible_Alert_Setting_Phone_Idle.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "BLF_Audible_Alert_Setting_Phone_Idle value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault))))
        m_DbFields.Add(New DBField(TableName, Fields.BLF_Audible_Alert_Setting_Phone_Busy.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "BLF_Audible_Alert_Setting_Phone_Busy value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault))))
        m_DbFields.Add(New DBField(TableName, Fields.Always_Use_Prime_Line.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Always_Use_Prime_Line value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault))))
        m_DbFields.Add(New DBField(TableName, Fields.Always_Use_Prime_Line_for_Voice_Message.ToString, False, GetType(Byte), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Always_Use_Prime_Line_for_Voice_Message value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault))))
        m_DbFields.Add(New DBField(TableName, Fields.GeoLocation.ToString, False, GetType(String), 64, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Name for Standard Sets"))
        ' The last five columns are plain Boolean flags with no dropdown, like Device_Is_Enabled
        ' and Device_Is_Trusted at the top.
        m_DbFields.Add(New DBField(TableName, Fields.Allow_Control_of_Device_from_CTI.ToString, False, GetType(Boolean), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Allow_Control_of_Device_from_CTI in switch."))
        m_DbFields.Add(New DBField(TableName, Fields.Logged_Into_Hunt_Group.ToString, False, GetType(Boolean), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Logged_Into_Hunt_Group in switch."))
        m_DbFields.Add(New DBField(TableName, Fields.Remote_Device.ToString, False, GetType(Boolean), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Remote_Device in switch."))
        m_DbFields.Add(New DBField(TableName, Fields.Protected_Device.ToString, False, GetType(Boolean), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Protected Device in switch."))
        m_DbFields.Add(New DBField(TableName, Fields.Require_Off_Premise_Location.ToString, False, GetType(Boolean), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Require_Off_Premise_Location in switch."))

        ' The collection ends with 39 entries, one for each Fields member and in the same order,
        ' so every member has a column that DBFieldItem can find by name.
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Shared, so it can be called without an instance; it returns a new manager over
    ''' DirectoryLine.Publish_Options on each call, and none of the columns built in GetFields uses
    ''' it.
    ''' </summary>
    Public Shared Function PublishStatusDropDown() As DBField.DropdownManagerClass

        Dim _DropdownManagerClass As New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))
        Return _DropdownManagerClass
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the list only on the first read; later reads return the same collection until
            ' something sets m_DbFields back to Nothing.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    'Create Table Constraints
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' dsNew must already contain a table named TableName, because its Tables entry is passed
        ' straight to the constraint helper.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(StandardSetTemplateCiscoPhoneDeviceInformationGroup.Fields.GUID)})
        ' A unique template reference allows at most one device-information row per standard set
        ' template, making the link to the parent one to one.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(StandardSetTemplateCiscoPhoneDeviceInformationGroup.Fields.StandardSetTemplateCiscoPhoneGUID)})

    End Sub
    'Create ForeignKey Constraints
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Passes Rule.Cascade for both rule arguments, so changes to the parent template row
        ' cascade to its device-information row rather than leaving it pointing at a missing
        ' parent.
        StandardSetTemplateCiscoPhone.RelateToGUID(dsNew, TableName, Fn(StandardSetTemplateCiscoPhoneDeviceInformationGroup.Fields.StandardSetTemplateCiscoPhoneGUID), Rule.Cascade, Rule.Cascade)

    End Sub
    'Create Indexes
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks the column up by the enum member's name, the same string GetFields used as the
            ' column name, so adding a Fields member without a matching DBField leaves nothing to
            ' find.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Gives the bare column name by default; with IncludeTableInName it prefixes the table name,
    ''' so Fields.Privacy with True yields the TableName value followed by ".Privacy".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim _fn As String = WhichField.ToString
            If IncludeTableInName Then
                _fn = TableName & "." & _fn
            End If
            Return _fn
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return "Enter table description"
        End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            ' Always True; nothing in this class hides the table.
            Return True
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Member names are used verbatim as column names through ToString, in GetFields, DBFieldItem
    ''' and Fn alike, so renaming or removing a member changes or drops the matching column.
    ''' </summary>
    Public Enum Fields
        GUID
        StandardSetTemplateCiscoPhoneGUID
        Device_Is_Enabled
        Device_Is_Trusted
        Description
        Device_Pool
        Common_Device_Configuration
        Softkey_Template
        Common_Phone_Profile
        Calling_Search_Space
        AAR_Calling_Search_Space
        Media_Resource_Group_List
        User_Hold_MOH_Audio_Source
        Network_Hold_MOH_Audio_Source
        Location
        AAR_Group
        User_Locale
        Network_Locale
        Built_In_Bridge
        Privacy
        Device_Mobility_Mode
        Owner
        Owner_User_Id
        Phone_Personalization
        Services_Provisioning
        Phone_Load_Name
        Single_Button_Barge
        Join_Across_Lines
        User_Trusted_Relay_Point
        BLF_Audible_Alert_Setting_Phone_Idle
        BLF_Audible_Alert_Setting_Phone_Busy
        Always_Use_Prime_Line
        Always_Use_Prime_Line_for_Voice_Message
        GeoLocation
        Allow_Control_of_Device_from_CTI
        Logged_Into_Hunt_Group
        Remote_Device
        Protected_Device
        Require_Off_Premise_Location
    End Enum
End Class
End Namespace
