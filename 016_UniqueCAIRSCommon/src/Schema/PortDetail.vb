' Defines the port detail table: its columns, two unique constraints, a foreign key to the port
' group table, its indexes, and the enums whose numbers the Byte columns Card_Type, Start_Option
' and Multi_Mode_Service_Type hold. Each column is named by a member of Fields. GetFields builds
' the column list once, DBFields caches a clone of it, and DBFieldItem, Fn and SQLJoin turn an
' enum member into its field or column name through that cache. The constraint and index methods
' take a DataSet that already holds a table named by TableName, and they resolve every column
' through Fn. Other tables relate to this one through RelateToPortDetailGuid and GUIDRelationship,
' and each of those builds its own PortDetail instance.
Imports Unique.Utilities
Imports u = Unique.Utilities

Namespace Schema
Partial Public Class PortDetail
    Implements IClsDatabaseSchema
    Implements u.IClsDataDefinition

    ''' <summary>
    ''' Each member's ToString is both the column name GetFields gives its DBField and the key
    ''' DBFieldItem looks up, so renaming a member renames the column. Member order does not set
    ''' column order; the order of the Add calls in GetFields does.
    ''' </summary>
    Public Enum Fields
        GUID
        PortGroupGUID
        Card_Type
        Card_Name
        Port_Name
        Start_Option
        Bad
        Multi_Mode_Service_Type
        Reusable
        Do_Not_Sync
        Channel
        Notes
        IsLocked
        Reserved
        Is_Spare
        AssociatedPrimaryDN
        Continuity
        DisplayPortNumber
        InventoryItem
        ModulePortDescription
        OverridePortDefault
        PortCID
        Port_Designation_Type
        ServiceType
        ShelfDescription
        StartTypeString
        SyncTableName
        ' The port's availability status as a node port (the client's port display starts new rows at 0).
        AvailInd
        ' Columns the client's switch sync import (001 Frm_SwitchSyncImport, Frm_SwitchSyncImport_NeedData) names; nullable, added under the session-8 ruling.
        GroupName
        CircuitIDStatus
        CardChanged
        ApplyGroupStartOption
        OverrideStartOption
    End Enum

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on each call, with Switch as its single action class.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim answer As New Unique.Meta.DBSchema.MetaSchemaProperties
        answer.ActionClass.Add("Switch")
        Return answer
    End Function


    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Adds the fields in the order PortDetailDataSync later copies them. It also assigns the new
    ''' collection to m_DbFields, so calling it again would replace the collection DBFields has
    ''' cached.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.UniqueIdentify))
        ' PortGroupGUID points at the port group table through PortGroup.GUIDRelationship. Its
        ' dropdown is replaced by a SwitchFilteredDropDownManager, with CustomDropDown set.
        Dim l_TheField As Unique.Utilities.DBField = New Unique.Utilities.DBField(Me.TableName, Fields.PortGroupGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.DefaultField, PortGroup.GUIDRelationship, p_fieldDescription:="Indentifies the Port Group.")
        l_TheField.DropdownManager = New SwitchFilteredDropDownManager
        l_TheField.CustomDropDown = True
        m_DbFields.Add(l_TheField)

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Port_Name.ToString, True, GetType(System.String), 40, DbFieldDefault.DefaultField, , , , "Provides the Port Name."))
        ' Card_Type stores a CardType number as a Byte. The dropdown is attached after
        ' construction, whereas Multi_Mode_Service_Type below passes its manager as a constructor
        ' argument.
        l_TheField = New Unique.Utilities.DBField(Me.TableName, Fields.Card_Type.ToString, True, GetType(System.Byte), 0, DbFieldDefault.DefaultField)
        l_TheField.DropdownManager = DropdownManagerForCardType()
        m_DbFields.Add(l_TheField)
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Card_Name.ToString, True, GetType(System.String), 50, DbFieldDefault.DefaultField, , , , "Provides the Card Name."))
        l_TheField = New Unique.Utilities.DBField(Me.TableName, Fields.Start_Option.ToString, True, GetType(System.Byte), 0, DbFieldDefault.DefaultField)
        l_TheField.DropdownManager = DropdownManagerForStartOptionType()
        m_DbFields.Add(l_TheField)
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName.ToString, Fields.Bad.ToString, True, GetType(System.Boolean)))
        ' Unlike Card_Type and Start_Option, this Byte column allows nulls. Its
        ' MultiModeServiceType dropdown goes in the constructor's twelfth argument, the same slot
        ' PortDetailDataSync fills from each copied field's DropdownManager.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Multi_Mode_Service_Type.ToString, True, GetType(System.Byte), 0, DbFieldDefault.AllowNull, , , , "If the card type is a multi-mode type, then this option can be used to limit the usage to analog or digital.", , DropdownManagerForMultiModeServiceType()))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Reusable.ToString, True, GetType(System.Boolean), 0, DbFieldDefault.AllowNull, , , , "Used for virtual ports that can be reused"))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Do_Not_Sync.ToString, True, GetType(System.Boolean), 0, DbFieldDefault.AllowNull, , , , "If selected, the port will not be included in the Port Sync"))
        ' Channel holds at most two characters and is part of the unique key with PortGroupGUID
        ' and Port_Name, so it is what lets one port name appear more than once in a group.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Channel.ToString, False, GetType(System.String), 2, DbFieldDefault.DefaultField, , , , "Used track multiple channels of same Port."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Notes.ToString, False, GetType(System.String), 150, DbFieldDefault.DefaultField))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.IsLocked.ToString, False, GetType(System.Boolean), 0, DbFieldDefault.DefaultField, , , , "If set, the switch sync keeps the port as it is."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Reserved.ToString, False, GetType(System.Boolean), 0, DbFieldDefault.DefaultField, , , , "If set, the port is held back from assignment."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Is_Spare.ToString, False, GetType(System.Boolean), 0, DbFieldDefault.DefaultField, , , , "If set, the port is kept as a spare."))
        ' From here to the end no field names a DbFieldDefault; above, every field except Bad
        ' names one.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.AssociatedPrimaryDN.ToString, False, GetType(String), 40, , , , , "The primary directory number associated with the port."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Continuity.ToString, False, GetType(Boolean), , , , , , "Whether the port has continuity."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.DisplayPortNumber.ToString, False, GetType(String), 40, , , , , "The port number as displayed."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.InventoryItem.ToString, False, GetType(String), 50, , , , , "The inventory item of the port."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.ModulePortDescription.ToString, False, GetType(String), 100, , , , , "The module description of the port."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.OverridePortDefault.ToString, False, GetType(Boolean), , , , , , "Whether the start type of the port overrides the default."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.PortCID.ToString, False, GetType(String), 40, , , , , "The circuit ID of the port."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Port_Designation_Type.ToString, False, GetType(String), 40, , , , , "The designation type of the port."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.ServiceType.ToString, False, GetType(String), 50, , , , , "The service type of the port."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.ShelfDescription.ToString, False, GetType(String), 100, , , , , "The shelf description of the port."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.StartTypeString.ToString, False, GetType(String), 40, , , , , "The start type of the port as text."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.SyncTableName.ToString, False, GetType(String), 100, , , , , "The sync table the port row came from."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.AvailInd.ToString, False, GetType(System.Byte), 0, , , , , "The availability status of the port as a node port."))
        ' GroupName is the only String field with no length given; every other String field sets
        ' one.
        m_DbFields.Add(New DBField(TableName, Fields.GroupName.ToString, False, GetType(String), p_fieldDescription:="Port group name given by the switch sync import (named by the client's switch sync import)"))
        ' CircuitIDStatus and OverrideStartOption are Byte columns with no dropdown attached,
        ' unlike Start_Option.
        m_DbFields.Add(New DBField(TableName, Fields.CircuitIDStatus.ToString, False, GetType(Byte), p_fieldDescription:="Start option of the circuit ID set by the switch sync import (named by the client's switch sync import)"))
        m_DbFields.Add(New DBField(TableName, Fields.CardChanged.ToString, False, GetType(Boolean), p_fieldDescription:="True when the switch reported a changed card (named by the client's switch sync import)"))
        m_DbFields.Add(New DBField(TableName, Fields.ApplyGroupStartOption.ToString, False, GetType(Boolean), p_fieldDescription:="Apply the port group start option (named by the client's switch sync import)"))
        m_DbFields.Add(New DBField(TableName, Fields.OverrideStartOption.ToString, False, GetType(Byte), p_fieldDescription:="Override start option (named by the client's switch sync import)"))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' Holds Nothing until DBFields is first read.
    ''' </summary>
    Private m_DbFields As Unique.Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' Builds the collection once per instance and keeps a clone. Every later read returns
            ' that same object, so a change a caller makes to it is seen by later reads on this
            ' instance.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields.Clone
            End If
            Return m_DbFields
        End Get
    End Property


    ''' <summary>
    ''' Expects dsNew to already contain a table named TableName. Besides a unique GUID, only one
    ''' row is allowed for each combination of port group, port name and channel: port A1 may appear
    ''' twice in a group only with two different Channel values.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.PortGroupGUID), Fn(Fields.Port_Name), Fn(Fields.Channel)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' PortGroupGUID is the only column given a foreign key, set up by
        ' PortGroup.RelateToPortGroupGuid.
        PortGroup.RelateToPortGroupGuid(dsNew, Me.TableName, Fn(Fields.PortGroupGUID))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Card_Type and Card_Name each get their own non-unique index before the composite index
        ' below.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.Card_Type)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.Card_Name)})
        ' The composite index keys on PortGroupGUID and then Bad, and carries the seven listed
        ' columns as include fields rather than as key columns.
        Dim l_BuildIndexArgs As New Unique.Utilities.ADOMod.BuildIndexArgs With {
            .Table = dsNew.Tables(Me.TableName)
        }
        l_BuildIndexArgs.SetFieldsToIndex(New String() {Fn(Fields.PortGroupGUID), Fn(Fields.Bad)})
        l_BuildIndexArgs.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.GUID), Fn(Fields.Port_Name), Fn(Fields.Card_Type),
                                                           Fn(Fields.Start_Option), Fn(Fields.Multi_Mode_Service_Type), Fn(Fields.Reusable), Fn(Fields.Channel)})
        ADOMod.CreateIndexNonUnique(l_BuildIndexArgs)
    End Sub

    ''' <summary>
    ''' This is the default property, so portDetail(Fields.Port_Name) returns the DBField. The
    ''' lookup matches the enum member's name against the names GetFields added.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return (DBFields(WhichField.ToString))
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName rather than the enum name. With IncludeTableInName set, the
    ''' table name and a dot are put in front, giving TableName.PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim sRtn As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                sRtn = TableName & "." & sRtn
            End If
            Return sRtn
        End Get
    End Property

    ''' <summary>
    ''' Always passes the table-qualified column name, so the expression does not clash with a
    ''' same-named column of another joined table. Operator and Value go on to ADOMod.SQLJoin as
    ''' given.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Unique.Utilities.ADOMod.SQLJoin(Fn(WhichField, True), [Operator], Value)
    End Function

    ''' <summary>
    ''' Lets another table's column reference PortDetail's GUID; a throwaway PortDetail supplies the
    ''' table name and the GUID column name. Delete and update rules default to Rule.None, so
    ''' nothing cascades to the referencing rows unless the caller passes another rule.
    ''' </summary>
    Friend Shared Sub RelateToPortDetailGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_PortDetailGUIDFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = System.Data.Rule.None, Optional updateRule As System.Data.Rule = System.Data.Rule.None)
        Dim portDetail As PortDetail = New PortDetail()
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, portDetail.TableName, p_PortDetailGUIDFieldToRelate, portDetail.Fn(PortDetail.Fields.GUID), deleteRule, , updateRule)
    End Sub


    ''' <summary>
    ''' Describes a reference to this table's GUID, with Port_Name as the only entry in the column
    ''' list. It passes the enum names directly rather than going through Fn. A field in another
    ''' table can use it as its relationship, as PortGroupGUID above uses
    ''' PortGroup.GUIDRelationship.
    ''' </summary>
    Public Shared Function GUIDRelationship() As u.DBField.SchemaRelationship
        Dim dbSchk As Unique.Utilities.IClsDataDefinition = New PortDetail
        Dim l_Relationship = New u.DBField.SchemaRelationship(dbSchk, Fields.GUID.ToString(), New String() {Fields.Port_Name.ToString})
        Return l_Relationship
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies the Port Group and provides Descriptive Information regarding the Port Detail including: Port Name, Card Type, and Card Name."
        End Get
    End Property

    ''' <summary>
    ''' Start_Option rows hold these numbers as Bytes, so an existing value must keep its number.
    ''' The dropdown lists the members of this enum.
    ''' </summary>
    Enum StartOption
        [ON] = 0
        [OFF] = 1
        UserDefined = 2
        ' Named by the client's switch sync import (001 Frm_SwitchSyncImport_NeedData, the circuit ID status of an imported port); the next free value.
        ModifyProvision = 3
    End Enum

    ''' <summary>
    ''' Multi_Mode_Service_Type rows hold these numbers as Bytes, or null, so existing values must
    ''' keep their numbers.
    ''' </summary>
    Enum MultiModeServiceType
        [Analog] = 0
        [Digital] = 1
        ' Multimode types of proxy ports (018 PortAvailableBySwitchAndSite); the next free values.
        FiftyUM = 2
        Copper = 3
        Not_Applicable = 4
    End Enum

    ''' <summary>
    ''' Card_Type rows hold these numbers as Bytes. Values run from 0 to 18 now; any new value must
    ''' stay at or below 255 and leave the existing numbers unchanged.
    ''' </summary>
    Enum CardType
        Audio = 0
        Bandwidth = 1
        DS1 = 2
        DS3 = 3
        Ethernet = 4
        Frame_Relay = 5
        ISDN_Basic_Rate_Interfase = 6
        ISDN_Primary_Rate_Interface = 7
        Video = 8
        Virtual = 9
        Series_1 = 10
        Multiline = 11
        ' EWSD line card types the switch sync (018 EWSD report parser, SwitchSync.27) sets; the next free values.
        Simplex = 12
        SimplexTerminated = 13
        MultiplexTerminated = 14
        StandardWS = 15
        ' Proxy port categories 018 PortAvailableBySwitchAndSite searches by; the next free values.
        FiftyUmMultimodeChannel = 16
        ProxyCopperPorts = 17
        Proxy = 18
    End Enum

    ''' <summary>
    ''' Each call returns a new manager built from the enum type, so every field that asks for one
    ''' gets its own instance.
    ''' </summary>
    Public Shared Function DropdownManagerForStartOptionType() As Unique.Utilities.DBField.DropdownManagerClass
        Return New Utilities.DBField.DropdownManagerClass(GetType(StartOption))
    End Function

    Public Shared Function DropdownManagerForMultiModeServiceType() As Unique.Utilities.DBField.DropdownManagerClass
        Return New Utilities.DBField.DropdownManagerClass(GetType(MultiModeServiceType))
    End Function

    Public Shared Function DropdownManagerForCardType() As Unique.Utilities.DBField.DropdownManagerClass
        Return New Utilities.DBField.DropdownManagerClass(GetType(CardType))
    End Function

End Class
End Namespace
