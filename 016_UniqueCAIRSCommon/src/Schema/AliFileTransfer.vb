' Defines the table schema for an automatic ALI file transfer record: its GUID key, the 911
' interface and passthrough device it belongs to, how and where data is pushed, and the outcome of
' the last push. The first read of DBFields calls GetFields, which builds the field definitions
' into m_DbFields. Every name lookup (DBFieldItem, Fn, SQLJoin) then goes through that cached
' collection, keyed by the Fields enum member name. During schema creation the DataSet passed in
' must already contain this table, and the constraint and foreign-key routines add to it. The
' shared relationship helpers let other tables, such as the transfer log, point at this table's
' GUID.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
    Partial Public Class AliFileTransfer
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region "Create Schema Info"
        ''' <summary>
        ''' Registers the single action class name SwitchSyncProject in the schema meta properties;
        ''' AliFileTransferLog registers the same one.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p_SchemaProperties As New Meta.DBSchema.MetaSchemaProperties
            p_SchemaProperties.ActionClass.Add("SwitchSyncProject")
            Return p_SchemaProperties
        End Function

        Public ReadOnly Property Description As String
            Get
                Return "Contains the information required to automatically transfer an ALI file from CAIRS to an E911 server"
            End Get
        End Property

        ''' <summary>
        ''' Each field is registered under its Fields member's ToString, which is the key
        ''' DBFieldItem later looks up, so renaming an enum member changes the name the field is
        ''' stored and found under.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            '-----
            'Returns all Fields for the table (Sequence is Important)
            '-----

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Both foreign-key fields carry a relationship object pointing at the related table's
            ' GUID; the actual DataSet foreign keys are added separately in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.Interface911GUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.DefaultNull, Interface911.GUIDRelationship, Nothing, DBField.SqlAggregateType.None, "Identified the 911 Interface associated to this File Transfer"))
            ' Unlike the 911 interface relationship above, this one passes the custom caption
            ' Passthrough Device to the related class's relationship builder.
            m_DbFields.Add(New DBField(TableName, Fields.PassthroughDeviceGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.DefaultNull, PassthroughDevice.GUIDRelationship("Passthrough Device"), Nothing, DBField.SqlAggregateType.None, "Identifies the Passthrough Device associated with this File Transfer"))
            ' Defaults to zero rather than null, unlike the other optional fields.
            m_DbFields.Add(New DBField(TableName, Fields.Connection_Timeout_ms.ToString, True, GetType(Integer), Nothing, DbFieldDefault.Zero))
            ' Built as a separate variable so the dropdown manager can be attached before the
            ' field is added; the stored Byte is a PushMode value.
            Dim p_PushModeField = New DBField(TableName, Fields.Push_Mode.ToString, True, GetType(Byte), Nothing, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "How would you like your data sent? Serial or IP")
            p_PushModeField.DropdownManager = DropdownManagerForPushMode()
            m_DbFields.Add(p_PushModeField)
            m_DbFields.Add(New DBField(TableName, Fields.Push_Port.ToString, False, GetType(Integer), Nothing, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "If Push Mode is IP this is the IP Port the Listener will listen on"))
            m_DbFields.Add(New DBField(TableName, Fields.E911_Server_IP_Address.ToString, False, GetType(String), 40, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The IP Address of the E911 server"))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Push_Date_Time.ToString, False, GetType(DateTime), Nothing, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The last time this transfer was executed"))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Push_Record_Count.ToString, False, GetType(Integer), Nothing, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The number of records in the last push"))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Push_Status.ToString, False, GetType(String), 120, DbFieldDefault.DefaultNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The status of the last push"))
            m_DbFields.Add(New DBField(TableName, Fields.Enable_Email_Notifications.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.DefaultFalse, Nothing, Nothing, DBField.SqlAggregateType.None, "Will send Email on Push Failure or success"))
            Return m_DbFields
        End Function

        Enum Fields
            GUID
            Interface911GUID
            PassthroughDeviceGUID
            Connection_Timeout_ms
            Push_Mode
            Push_Port
            E911_Server_IP_Address
            Last_Push_Date_Time
            Last_Push_Record_Count
            Last_Push_Status
            Enable_Email_Notifications
        End Enum

        ''' <summary>
        ''' How the data is sent to the E911 server, stored as a Byte in Push_Mode: over a serial
        ''' connection or over IP (E911_Server_IP_Address and Push_Port).
        ''' </summary>
        Public Enum PushMode As Byte
            ''' <summary>
            ''' Implicit values are Serial = 0 and IP = 1; these are the Byte values written to
            ''' Push_Mode, so reordering the members changes the meaning of stored rows.
            ''' </summary>
            Serial
            IP
        End Enum


        ''' <summary>
        ''' Creates a new dropdown manager from the PushMode enum type on each call, so the offered
        ''' choices follow the enum members.
        ''' </summary>
        Public Shared Function DropdownManagerForPushMode() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(PushMode))
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy build: the first read runs GetFields, which assigns m_DbFields itself;
                ' later reads return the same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID values must be unique in the DataSet table; dsNew must already contain a table
            ' named TableName or the lookup fails.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Adds DataSet foreign keys from Interface911GUID and PassthroughDeviceGUID to the
            ' main GUID of each related table, using those classes' own helpers.
            Interface911.RelateTo911MainGuid(dsNew, TableName, Fn(Fields.Interface911GUID))
            PassthroughDevice.RelatePTDeviceMainGuid(dsNew, TableName, Fn(Fields.PassthroughDeviceGUID))
        End Sub
        ''' <summary>
        ''' No indexes are built for this table beyond what the constraints create.
        ''' </summary>
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Default property: schema(Fields.Push_Mode) returns that field's DBField, found by the
        ''' enum name in the cached collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName, optionally prefixed by the table name and a dot;
        ''' Fn(Fields.Push_Port, True) gives TableName &amp; "." &amp; the Push_Port PermName.
        ''' </summary>
        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim p_FieldName As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then
                    p_FieldName = TableName & "." & p_FieldName
                End If
                Return p_FieldName
            End Get
        End Property

        ''' <summary>
        ''' Concatenates with no spaces or quoting: SQLJoin(Fields.Push_Port, " = ", "5000") yields
        ''' the qualified column followed by " = 5000", so callers supply spacing and any quoting in
        ''' Operator and Value.
        ''' </summary>
        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Each entry maps a former column name to the current Fields name, for example PushMode to
        ''' Push_Mode; seven of the eleven fields have entries.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lstChanges As New List(Of Utility.ChangeSchemaItem) From {
                Utility.ChangeSchemaItem.RenamedField("E911ServerIPAddress", Fields.E911_Server_IP_Address.ToString, New Date(2016, 8, 22)),
                Utility.ChangeSchemaItem.RenamedField("Interface_911GUID", Fields.Interface911GUID.ToString, New Date(2016, 8, 22)),
                Utility.ChangeSchemaItem.RenamedField("LastPushDateTime", Fields.Last_Push_Date_Time.ToString, New Date(2016, 8, 22)),
                Utility.ChangeSchemaItem.RenamedField("LastPushRecordCount", Fields.Last_Push_Record_Count.ToString, New Date(2016, 8, 22)),
                Utility.ChangeSchemaItem.RenamedField("PushMode", Fields.Push_Mode.ToString, New Date(2016, 8, 22)),
                Utility.ChangeSchemaItem.RenamedField("PushPort", Fields.Push_Port.ToString, New Date(2016, 8, 22)),
                Utility.ChangeSchemaItem.RenamedField("LastPushStatus", Fields.Last_Push_Status.ToString, New Date(2016, 8, 22))
            }

            Return lstChanges
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


#Region "Relationships"
        ''' <summary>
        ''' Gives other tables a relationship to this table's GUID; a new AliFileTransfer instance
        ''' is created only to name the target table.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional customCaption As String = Nothing, Optional ignoreSiteLimit As Boolean = False) As DBField.SchemaRelationship
            '-----
            'Returns a schema relationship object for the GUID field
            '-----

            Dim p_Relationship As New DBField.SchemaRelationship(New AliFileTransfer, Fields.GUID.ToString)
            p_Relationship.IgnoreSiteLimit = ignoreSiteLimit

            ' In VB a Nothing string compares equal to String.Empty, so both the default Nothing
            ' and "" leave the custom caption unset.
            If customCaption <> String.Empty Then
                p_Relationship.CustomTranslatedFieldName = customCaption
            End If

            Return p_Relationship
        End Function

        ''' <summary>
        ''' Creates a DataSet foreign key from p_FieldToRelate in p_TableToRelate to this table's
        ''' GUID; with the default Rule.None, deleting or updating a transfer takes no action on the
        ''' referencing rows.
        ''' </summary>
        Friend Shared Sub RelateToAliFileTransferMainGuid(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String, Optional DeleteRule As Rule = Rule.None, Optional UpdateRule As Rule = Rule.None)
            Dim p_RelationsTo As New AliFileTransfer
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, p_RelationsTo.TableName, p_FieldToRelate, p_RelationsTo.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
#End Region

    End Class
End Namespace
