' Defines the schema of a table holding one Cisco phone definition per standard set template:
' model, template name, description, device pool, a byte device class, five free-text CUCM fields
' and a protocol. GetFields builds the thirteen columns from the Fields enum, and DBFields caches
' them on first read; Fn and the default indexer map a Fields member to its name or DBField. The
' unique key on StandardSetTemplateGUID makes the template link one-to-one. RelateToGUID lets
' child tables point at rows here by GUID, as the certification authority proxy table does.
Imports Unique.Utilities

Namespace Schema
Partial Public Class StandardSetTemplateCiscoPhone
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Enum Fields
        GUID
        StandardSetTemplateGUID
        Phone_Model_Name
        Phone_Template_Name
        Description
        Device_Pool
        Device_Class
        CUCM_Miscellaneous_1
        CUCM_Miscellaneous_2
        CUCM_Miscellaneous_3
        CUCM_Miscellaneous_4
        CUCM_Miscellaneous_5
        Protocol
    End Enum

    ''' <summary>
    ''' Tags the table with the "StandardSetTemplate" action class in a fresh properties object on
    ''' each call.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Retval As New Unique.Meta.DBSchema.MetaSchemaProperties
        Retval.ActionClass.Add("StandardSetTemplate")
        Return Retval
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Each column name is the ToString of its Fields member, so enum and column names must change
    ''' together. Only the two GUID columns pass True as the third argument, and every other column
    ''' passes False. The last string argument carries each column's description.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.StandardSetTemplateGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None, "The related set template."))

        m_DbFields.Add(New DBField(Me.TableName, Fields.Phone_Model_Name.ToString, False, GetType(String), 255, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Cisco Phone Model", Nothing))

        m_DbFields.Add(New DBField(Me.TableName, Fields.Phone_Template_Name.ToString, False, GetType(String), 255, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Cisco Phone Template", Nothing))

        m_DbFields.Add(New DBField(Me.TableName, Fields.Description.ToString, False, GetType(String), 128, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                  "Description of the phone", Nothing))

        m_DbFields.Add(New DBField(Me.TableName, Fields.Device_Pool.ToString, False, GetType(String), 128, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                  "Device pool of the phone.", Nothing))

        ' Device_Class is a Byte rather than a string and passes Nothing as its size argument. It
        ' gets a drop-down whose choices come from the DTO.Table.CiscoPhone.DeviceClass enum; per
        ' its description, 1 marks an ordinary phone.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Device_Class.ToString, False, GetType(Byte), Nothing, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                  "TkClass in switch Device table.  1 = phone (default and 9 times out of 10, this 1 will be the device type)", False, New DBField.EnumDropdownManagerClass(Of DTO.Table.CiscoPhone.DeviceClass)(), False, Nothing))

        m_DbFields.Add(New DBField(Me.TableName, Fields.CUCM_Miscellaneous_1.ToString, False, GetType(String), 256, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Miscellaneous information related to the phone.", Nothing))

        m_DbFields.Add(New DBField(Me.TableName, Fields.CUCM_Miscellaneous_2.ToString, False, GetType(String), 256, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                  "Miscellaneous information related to the phone.", Nothing))

        m_DbFields.Add(New DBField(Me.TableName, Fields.CUCM_Miscellaneous_3.ToString, False, GetType(String), 256, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                  "Miscellaneous information related to the phone.", Nothing))

        m_DbFields.Add(New DBField(Me.TableName, Fields.CUCM_Miscellaneous_4.ToString, False, GetType(String), 256, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                  "Miscellaneous information related to the phone.", Nothing))

        m_DbFields.Add(New DBField(Me.TableName, Fields.CUCM_Miscellaneous_5.ToString, False, GetType(String), 256, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                  "Miscellaneous information related to the phone.", Nothing))

        ' The 16 passed here is the smallest size argument in this table, and the description
        ' names SIP and SCCP as its values.
        m_DbFields.Add(New DBField(Me.TableName, Fields.Protocol.ToString, False, GetType(String), 16, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None,
                                                   "Phone protocol in switch (SIP/SCCP)", Nothing, Nothing, False, Nothing))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Returns a new drop-down manager built from the DirectoryLine.Publish_Options enum type on
    ''' every call. It reads no instance state, which lets it be Shared.
    ''' </summary>
    Public Shared Function PublishStatusDropDown() As Unique.Utilities.DBField.DropdownManagerClass
        Return New Utilities.DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))
    End Function

    ''' <summary>
    ''' The first read runs GetFields, and later reads reuse the collection cached in m_DbFields.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
        ' This key stands alone, so each standard set template can own at most one Cisco phone
        ' row, and a second row for the same template fails the constraint.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.StandardSetTemplateGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascades both deletes and updates from the template, so removing a template removes its
        ' phone row. Through the proxy table's own cascading key, the row's proxy settings are
        ' removed as well.
        StandardSetTemplate.RelateToGUID(dsNew, Me.TableName, Fn(Fields.StandardSetTemplateGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    ''' <summary>
    ''' Default indexer. GetFields adds every Fields member, so any member resolves, and the first
    ''' use builds the collection.
    ''' </summary>
    Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As StandardSetTemplateCiscoPhone.Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.Protocol) gives "Protocol". With IncludeTableInName True it gives the table name,
    ''' a dot, then "Protocol".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sFieldName As String

            sFieldName = WhichField.ToString
            If IncludeTableInName Then
                Return Me.TableName & "." & sFieldName
            End If

            Return sFieldName
        End Get
    End Property

    ReadOnly Property Description As String
        Get
            Return "Enter table description"
        End Get
    End Property

    ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Keys column p_GUIDFieldToRelate of p_TableToRelate to this table's GUID column, using the
    ''' caller's delete and update rules. Both tables must already be in p_dsNew, and a throwaway
    ''' instance supplies the names.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim clsMyData As New StandardSetTemplateCiscoPhone
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, clsMyData.TableName, p_GUIDFieldToRelate, clsMyData.Fn(StandardSetTemplateCiscoPhone.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Relates by GUID and shows Phone_Template_Name. Unlike the key-size version, it takes no
    ''' custom field name.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim clsMyData As New StandardSetTemplateCiscoPhone
        Dim myNewRel = New DBField.SchemaRelationship(clsMyData, StandardSetTemplateCiscoPhone.Fields.GUID.ToString,
                                                      New String() {StandardSetTemplateCiscoPhone.Fields.Phone_Template_Name.ToString})
        Return myNewRel
    End Function

End Class
End Namespace
