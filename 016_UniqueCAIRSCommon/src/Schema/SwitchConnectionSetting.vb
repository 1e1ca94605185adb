' Defines the SwitchConnectionSetting table, which holds how one switch is reached: host or IP
' address and port, serial line settings, user name and access code, call data directory,
' end-of-line characters and connection priority. GetFields builds the field definitions once and
' DBFields caches them in m_DbFields. DBFieldItem, Fn and SQLJoin then find fields in that cache
' by the text of a Fields member, so each member must match a field added in GetFields.
' CreateTableConstraints and CreateForeignKeyConstraints look the table up in the given DataSet by
' TableName, so it must already be there.
Imports Unique.Utilities
Imports System.Data
Imports Unique.Cairs.APIBase

Namespace Schema
Partial Public Class SwitchConnectionSetting
    Implements Utilities.IClsDataDefinition, IClsDatabaseSchema, IClsBetaSchema, IClsChangedSchema

    ''' <summary>
    ''' Tags the table with the Switch action class, the same tag used by the other switch tables in
    ''' this document.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim MetaInformation As New Meta.DBSchema.MetaSchemaProperties
        MetaInformation.ActionClass.Add("Switch")
        Return MetaInformation
    End Function
    Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
        Get
            Return "UCE"
        End Get
    End Property
    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Shared, so the table name can be read without an instance; TableName returns it to satisfy
    ''' the interface.
    ''' </summary>
    Public Shared ReadOnly Property TblName As String
        Get
            Return "SwitchConnectionSetting"
        End Get
    End Property
    ''' <summary>
    ''' Creates a new collection, stores it in m_DbFields and returns it, and DBFields then assigns
    ''' that same object again. Each field is named with the text of its Fields member, which is the
    ''' key DBFieldItem later looks up. Calling this a second time replaces the cached collection.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' GUID gets a new-ID default, so an insert need not supply one; CreateTableConstraints
        ' makes it unique.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewID))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), p_schemaRelationship:=Switch.GUIDRelationship(Nothing), p_fieldDescription:="This identifies each record in the table."))
        ' Stored as Byte to match ConnectionPurpose's underlying type, and the dropdown is built
        ' from that enum. Its values run UCE 0, WOPR 1, SMA 2.
        Dim ConnectPurposeField As New DBField(TableName, Fields.Connection_Purpose.ToString, True, GetType(Byte), p_fieldDescription:="This identifies what the Connection Setting is for.")
        ConnectPurposeField.DropdownManager = DropdownManagerForConnectionPurpose()
        m_DbFields.Add(ConnectPurposeField)

        'Client_IP_or_Host_Name moved to the end of the table
        m_DbFields.Add(New DBField(TableName, Fields.ConnectionKeyGUID.ToString, True, GetType(System.Guid), p_schemaRelationship:=SwitchConnectionKeyDefinition.GUIDRelationship(), p_fieldDescription:="Identifies the Connection Key."))
        m_DbFields.Add(New DBField(TableName, Fields.Switch_Computer_Name.ToString, False, GetType(String), 120, p_fieldDescription:="Provides the Computer Name for the Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Switch_Instance_Number.ToString, False, GetType(Int32), 0, p_fieldDescription:="Provides the Switch Instance Number for multiple instances of the Switch Connection."))
        ' Also Byte, with a dropdown over ConnectionType, whose values run Telnet 0 through
        ' ACDLink 7.
        Dim Connection_Type As New DBField(TableName, Fields.Connection_Type.ToString, True, GetType(Byte), p_fieldDescription:="")
        Connection_Type.DropdownManager = DropdownManagerForConnectionType()
        m_DbFields.Add(Connection_Type)
        m_DbFields.Add(New DBField(TableName, Fields.User_Name.ToString, True, GetType(String), 120, p_fieldDescription:="Provides the current User name for the Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Access_Code.ToString, False, GetType(System.Data.SqlTypes.SqlBinary), p_fieldDescription:="Provides the Access Code for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.IP_Address.ToString, False, GetType(String), 40, p_fieldDescription:="Provides the IP Address for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.IP_Port.ToString, False, GetType(String), 20, p_fieldDescription:="Provides the IP Port for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Comm_Port.ToString, False, GetType(Byte), p_fieldDescription:="Provides the Comm Port for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Data_Bits.ToString, False, GetType(String), 1, p_fieldDescription:="Provides the Data Bits for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Parity.ToString, False, GetType(String), 5, p_fieldDescription:="Provides the Parity for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Stop_Bits.ToString, False, GetType(String), 3, p_fieldDescription:="Provides the Stop Bits of for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Baud_Rate.ToString, False, GetType(Int32), 0, p_fieldDescription:="Provides the Baud Rate for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Use_RTS.ToString, True, GetType(Boolean), p_fieldDescription:="Provides the RTS for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Use_XOn_XOff.ToString, True, GetType(Boolean), p_fieldDescription:="Provides the Use of On or Off for the selected Switch Connection."))
        m_DbFields.Add(New DBField(TableName, Fields.Call_Data_Collection_Directory.ToString, True, GetType(String), 120, p_fieldDescription:="The directory where new call data files from the switch can be found"))
        m_DbFields.Add(New DBField(TableName, Fields.End_Of_Line_Characters.ToString, True, GetType(String), 50, p_fieldDescription:="A comma delimited list of ASCII character numbers used as End of Line (EOL) values in the call record data"))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Priority.ToString, False, GetType(Int32), 0, p_fieldDescription:="Provides the Connection Priority for the selected Switch Connection."))
        ' Dedicated_SMA, In_Use and Passthrough_Device default to zero, so a new row reads False
        ' for each unless a value is set.
        m_DbFields.Add(New DBField(TableName, Fields.Dedicated_SMA.ToString, False, GetType(Boolean), , DbFieldDefault.Zero, p_fieldDescription:=""))
        m_DbFields.Add(New DBField(TableName, Fields.In_Use.ToString, False, GetType(Boolean), , DbFieldDefault.Zero, p_fieldDescription:=""))
        m_DbFields.Add(New DBField(TableName, Fields.Client_IP_or_Host_Name.ToString, False, GetType(String), 100, p_fieldDescription:=""))
        m_DbFields.Add(New DBField(TableName, Fields.Passthrough_Device.ToString, False, GetType(Boolean), , DbFieldDefault.Zero, p_fieldDescription:="Indicates that this is a Passthrough Hardware Device"))

        Return m_DbFields
    End Function
    ''' <summary>
    ''' Looks the field up by the member's text; for example, Fields.Baud_Rate looks for the field
    ''' added as Baud_Rate. Every Fields member therefore needs a matching Add in GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' Built on first read; every later read returns the same collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Public Enum Fields
        GUID                             '    [GUID] [uniqueidentifier] NOT NULL ,
        SwitchGUID
        Connection_Purpose
        ConnectionKeyGUID
        Switch_Computer_Name        '    [Switch_Computer_Name] [varchar] (120) NULL ,
        Switch_Instance_Number
        Connection_Type
        User_Name
        Access_Code                 '    [Access_Code] [binary] NULL ,
        IP_Address
        IP_Port
        Comm_Port                   '    [Comm_Port] [tinyint] NULL ,
        Data_Bits                   '    [Data_Bits] [char] (1) NULL ,
        Parity                      '    [Parity] [char] (5) NULL ,
        Stop_Bits                   '    [Stop_Bits] [char] (3) NULL ,
        Baud_Rate                   '    [Baud_Rate] [integer] NULL ,
        Use_RTS
        Use_XOn_XOff
        Call_Data_Collection_Directory
        End_Of_Line_Characters
        Connection_Priority
        Dedicated_SMA
        In_Use
        Client_IP_or_Host_Name
        Passthrough_Device
    End Enum
    ''' <summary>
    ''' Returns the field's PermName, optionally prefixed with the table. If PermName is Baud_Rate
    ''' and IncludeTableInName is True, the result is SwitchConnectionSetting.Baud_Rate. The
    ''' constraint methods pass False to get the bare name.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property
    ''' <summary>
    ''' Value is appended unchanged after Operator, so it must already be valid SQL, such as a quoted
    ''' literal or a qualified column.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Nothing is inserted between the parts, so the operator must carry its own spaces.
        ' SQLJoin(Fields.In_Use, " = ", "1") gives the qualified name followed by " = 1".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    ''' <summary>
    ''' Returns a new manager on each call, built over the ConnectionType enum.
    ''' </summary>
    Public Shared Function DropdownManagerForConnectionType() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(ConnectionType))
    End Function
    Public Shared Function DropdownManagerForConnectionPurpose() As DBField.DropdownManagerClass
        Return New DBField.DropdownManagerClass(GetType(ConnectionPurpose))
    End Function

    ''' <summary>
    ''' Byte-backed to fit the Byte Connection_Type column. Members take the values 0 to 7 in
    ''' declaration order, so inserting or reordering a member changes what stored rows mean.
    ''' </summary>
    Public Enum ConnectionType As Byte
        Telnet
        Serial
        TCP
        COMET
        QSIG
        LEGACY
        Acculink
        ACDLink
    End Enum

    ''' <summary>
    ''' Values run 0 to 2 in order and are stored in the Byte Connection_Purpose column, so the
    ''' order of the members must stay fixed.
    ''' </summary>
    Public Enum ConnectionPurpose As Byte
        UCE
        WOPR
        SMA
    End Enum

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return "Identifies the Connection Key and provides the Computer for the Switch Connection with: Switch Instance Number (Multiple Instances), Connection Purpose (UCE, WOPR, SMA), Connection Type, Computer IP Address, IP Port, Call Data Collection Directory, Comm Port, Data Bits, Parity, Stop Bits, Baud Rate, RTS, and End of Line character.  It also identifies the Current User Name and Access Code, and Connection Priority."
        End Get
    End Property
    ''' <summary>
    ''' The SwitchGUID link uses Cascade for both rules, so changes to the parent switch row carry
    ''' to its connection rows. The connection key link uses Rule.None for both, so changes to a key
    ''' row are not carried to these rows.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID, False), Rule.Cascade, Rule.Cascade)
        SwitchConnectionKeyDefinition.RelateToConnectionKeyGUID(dsNew, TableName, _
                                    Fn(Fields.ConnectionKeyGUID, False), _
                                    Rule.None, Rule.None)
    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is made unique; nothing here stops one switch from having several rows with
        ' the same purpose.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' Returns a single entry that pairs the name Web_Service_Url with the current PermName of
    ''' Client_IP_or_Host_Name, together with the date literal shown.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim retval As New List(Of Utility.ChangeSchemaItem)
        retval.Add(New Utility.ChangeSchemaItem("Web_Service_Url", Fn(Fields.Client_IP_or_Host_Name, False), #5/9/2016#))

        Return retval
    End Function

End Class

End Namespace
