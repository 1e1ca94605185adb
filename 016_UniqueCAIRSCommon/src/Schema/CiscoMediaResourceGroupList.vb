' Defines the table of media resource group list names owned by a switch. Column names come from
' the Fields enum through ToString, so every member of the class refers to the same column text.
' DBFields builds the field collection on first read and caches it in m_DbFields. Constraints are
' added per table in the DataSet, and the foreign key to the switch is made through
' Switch.RelateToGroupGUID.
Imports Unique.Utilities

Namespace Schema
    Partial Public Class CiscoMediaResourceGroupList
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema
        '=================================================================================================
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ChangeList As New List(Of Utility.ChangeSchemaItem)
            ' Reports a single rename, from the old "Name" column to Media_Resource_Group_List,
            ' with a fixed date literal.
            Dim ChangeItem As New Utility.ChangeSchemaItem("Name", CiscoMediaResourceGroupList.Fields.Media_Resource_Group_List.ToString, #05/28/2020#)
            ChangeList.Add(ChangeItem)
            Return ChangeList
        End Function
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' A new metadata object is returned each time, holding only "SetManagement" in
            ' ActionClass.
            Dim MetaProperties As New Meta.DBSchema.MetaSchemaProperties
            MetaProperties.ActionClass.Add("SetManagement")
            Return MetaProperties
        End Function
        '=================================================================================================
        Private Function GetFields() As DBFieldCollection
            ' Assigns m_DbFields as well as returning it. The two GUID columns come first,
            ' followed by the name, a String with size argument 64 and a parent default.
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, CiscoMediaResourceGroupList.Fields.GUID.ToString, True, GetType(Guid)))
            '   Key Fields -
            m_DbFields.Add(New DBField(TableName, CiscoMediaResourceGroupList.Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.FromParent _
                                       , p_fieldDescription:="Relates to the switch that this relates to."))
            '   User Entered Fields- 
            m_DbFields.Add(New DBField(TableName, CiscoMediaResourceGroupList.Fields.Media_Resource_Group_List.ToString, True, GetType(String), 64, DbFieldDefault.FromParent, , , , _
                                       "Name for Standard Sets"))

            Return m_DbFields
        End Function
        '=================================================================================================
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Add the unique constraints required. This will cause the object to be primary key.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' The list name must be unique within a switch but may repeat across switches. For
            ' example, the same list name under two different SwitchGUID values is allowed.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Media_Resource_Group_List)})
        End Sub
        '=================================================================================================
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim Me_ As New Schema.CiscoMediaResourceGroupList
            ' Always pairs GUID with Media_Resource_Group_List. This version has no custom
            ' translated name parameter.
            Dim CiscoDeviceMediaResourceGroupGUID As New DBField.SchemaRelationship(Me_, CiscoMediaResourceGroupList.Fields.GUID.ToString, CiscoMediaResourceGroupList.Fields.Media_Resource_Group_List.ToString)
            Return CiscoDeviceMediaResourceGroupGUID
        End Function
        '=================================================================================================
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim me_ As New Schema.CiscoMediaResourceGroupList
            ' Points the caller's GUID column at this table's GUID, using the delete and update
            ' rules the caller chose.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, me_.TableName _
                                    , p_GUIDFieldToRelate, me_.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        '=================================================================================================
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Relates SwitchGUID to the switch table, passing Rule.Cascade and then Rule.None.
            Call Switch.RelateToGroupGUID(dsNew, TableName _
                            , Fn(Fields.SwitchGUID), Data.Rule.Cascade _
                            , Data.Rule.None)
        End Sub
        '=================================================================================================
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        '=================================================================================================
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Reading through DBFields builds the collection before the name lookup if it has
                ' not been built yet.
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property Description() As String
            Get
                ' Because of the leading vbCrLf, the description starts on a new line.
                Return vbCrLf & "Media Resource Group List used for the Cisco Sync."
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Fn(Fields.GUID) gives "GUID". Fn(Fields.GUID, True) gives the table name, a dot
                ' and "GUID".
                Dim FieldName As String = WhichField.ToString
                If IncludeTableInName = True Then FieldName = Me.TableName & "." & FieldName
                Fn = FieldName
            End Get
        End Property
        '=================================================================================================

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' GetFields runs only on the first read, and every later read reuses the cached
                ' collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        '=================================================================================================
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                ' The one place where this class gets its table name.
                Return TblName
            End Get
        End Property
        '=================================================================================================
        Public Enum Fields
            ''' <summary>
            ''' Member names double as column names, so a rename here changes the column that
            ''' GetChanges maps from "Name".
            ''' </summary>
            GUID
            SwitchGUID
            Media_Resource_Group_List
        End Enum
    End Class
    '=================================================================================================
End Namespace
