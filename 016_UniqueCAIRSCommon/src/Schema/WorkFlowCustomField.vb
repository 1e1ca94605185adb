' Defines two work-order table schemas: one row per custom field, and one row per dropdown value
' tied to a custom field. Each class builds its column list lazily on the first read of DBFields.
' Column names are then resolved through DBFieldItem and Fn, and the constraint, foreign key and
' index methods pass those names against the DataSet they receive. The dropdown-values table gets
' a foreign key from its CustomField_GUID column to the custom-field table's GUID through
' WorkFlowCustomField.RelateToGUID. Column names are the ToString of Fields enum members, so
' renaming a member renames its column.
Option Strict On

Imports Unique.Cairs.APIBase
Imports Unique.CoreBase.Security.Constants
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Meta.DBSchema.UIWizardDisplay
Imports Unique.Utilities.ClsExtensions.EnumExtensionProvider
Imports Unique.Utilities.Enum

Namespace Schema
    ''' <Doc>This class provides the capability to create custom fields for Work Orders.</Doc>
    Partial Public Class WorkFlowCustomField
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' A new MetaSchemaProperties is built on every call and tagged with the single action
        ''' class "WorkOrder".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties()
            metaProperties.ActionClass.Add("WorkOrder")
            Return metaProperties
        End Function

        ''' <summary>
        ''' Each entry pairs a literal name with the ToString of a current Fields member and a fixed
        ''' date value, so renaming Group_Name, Field_Name or Field_Type changes the second value of
        ''' its entry.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changes As New List(Of Utility.ChangeSchemaItem)()
            changes.Add(New Utility.ChangeSchemaItem("GroupName", Fields.Group_Name.ToString(), #8/19/2009#))
            changes.Add(New Utility.ChangeSchemaItem("Name", Fields.Field_Name.ToString(), #8/19/2009#))
            changes.Add(New Utility.ChangeSchemaItem("FieldType", Fields.Field_Type.ToString(), #8/19/2009#))
            Return changes
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the column list and also stores it in m_DbFields, so a direct call replaces any
        ''' cached collection. Only GUID, Group_Name, Field_Name and Field_Type get a DBField here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Group_Name.ToString(), False, GetType(String), 50, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "This is the Group Name of the Work Flow Custom Field.", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Field_Name.ToString(), True, GetType(String), 256, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "This is the Name of the Work Flow Custom Field.", False, Nothing, False, Nothing, Nothing))
            ' Field_Type is a Byte that defaults to zero and is given the dropdown manager built
            ' from the nested Type enum before it is added.
            Dim fieldTypeField As New DBField(TableName, Fields.Field_Type.ToString(), True, GetType(Byte), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing)
            fieldTypeField.DropdownManager = DropdownManagerForCustomFieldType()
            m_DbFields.Add(fieldTypeField)
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read fills the cache, and later reads return that same collection
                ' without rebuilding it.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID and Field_Name each get their own unique constraint rather than one shared
            ' pair, so two custom fields cannot share a Field_Name even when their Group_Name
            ' differs.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Field_Name, False)})
        End Sub

        ''' <summary>
        ''' Left empty because this table points at no other table; other tables point at it through
        ''' RelateToGUID.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ''' <summary>
        ''' Looks the DBField up by the enum member's name, which matches only for members that
        ''' GetFields gave a column.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName, prefixed with TableName and a dot when asked;
        ''' Fn(Fields.Field_Name, True) yields TableName &amp; "." &amp; the Field_Name PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then fieldName = TableName & "." & fieldName
                Return fieldName
            End Get
        End Property

        ''' <summary>
        ''' Concatenates the qualified column, the operator and the value with nothing added between
        ''' them, so any spacing or quoting must already be in Operator or Value;
        ''' SQLJoin(Fields.GUID, " = ", "x.y") gives the qualified GUID column followed by " = x.y".
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides the capability to create custom fields for Work Orders."
            End Get
        End Property

        ''' <summary>
        ''' Builds the relationship from a fresh instance, keyed on GUID with Field_Name then
        ''' Group_Name as its field list; customName goes into CustomTranslatedFieldName and stays
        ''' Nothing when omitted.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal customName As String = Nothing) As DBField.SchemaRelationship
            Dim customField As New WorkFlowCustomField()
            Dim relationship As New DBField.SchemaRelationship(customField, Fields.GUID.ToString(), New String() {Fields.Field_Name.ToString(), Fields.Group_Name.ToString()})
            relationship.CustomTranslatedFieldName = customName
            Return relationship
        End Function

        Public Shared Function DropdownManagerForCustomFieldType() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(WorkFlowCustomField.Type))
        End Function

        ''' <summary>
        ''' Adds a foreign key from the named column of p_TableToRelate to this table's GUID column,
        ''' using a fresh instance only to read TableName and the GUID PermName; both rules are
        ''' passed through unchanged.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_TicketFieldGUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim customField As New WorkFlowCustomField()
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, customField.TableName, p_TicketFieldGUIDFieldToRelate, customField.Fn(Fields.GUID, False), DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Only Group_Name, Field_Name, Field_Type and GUID have columns in GetFields; the
        ''' remaining members have no column definition in this class.
        ''' </summary>
        Public Enum Fields
            Group_Name
            Field_Name
            Field_Type
            GUID
            DataTypeId
            Name
            FieldType
            DataType
            RecordKEY
            Sequence
            CustomFieldValue
        End Enum
    End Class

    ''' <Doc>This class provides the dropdown list data values for the work flow custom fields.</Doc>
    Partial Public Class WorkFlowCustomDropDownValues
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Same single "WorkOrder" action-class tag as the custom-field table, built anew on each
        ''' call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties()
            metaProperties.ActionClass.Add("WorkOrder")
            Return metaProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Five columns: GUID, the owning custom field's GUID, DataValue up to 35 characters,
        ''' DataDescription up to 100, and an Integer SortOrder that defaults to zero. The result is
        ''' also stored in m_DbFields.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.NewGuid, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
            ' CustomField_GUID has no default and is the column CreateForeignKeyConstraints ties
            ' to WorkFlowCustomField's GUID.
            m_DbFields.Add(New DBField(TableName, Fields.CustomField_GUID.ToString(), False, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.DataValue.ToString(), True, GetType(String), 35, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.DataDescription.ToString(), True, GetType(String), 100, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "", False, Nothing, False, Nothing, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.SortOrder.ToString(), True, GetType(Integer), 0, DbFieldDefault.Zero, Nothing, Nothing, DBField.SqlAggregateType.None, "Controls order of appearence in dropdown", False, Nothing, False, Nothing, Nothing))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Cached after the first read, like the custom-field table.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique, so several rows may share a DataValue or a CustomField_GUID.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.Cascade is passed for both delete and update, so under ADO.NET cascade
            ' semantics, deleting or re-keying a custom-field row carries through to its dropdown
            ' values.
            WorkFlowCustomField.RelateToGUID(dsNew, TableName, Fn(Fields.CustomField_GUID, False), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The non-unique index leads with GUID, followed by SortOrder.
            Dim indexFields As String() = New String() {Fn(Fields.GUID, False), Fn(Fields.SortOrder, False)}
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), indexFields)
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property

        ''' <summary>
        ''' Same name resolution as WorkFlowCustomField.Fn, but reading this table's columns.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then fieldName = TableName & "." & fieldName
                Return fieldName
            End Get
        End Property

        ''' <summary>
        ''' Builds the same unspaced, unquoted concatenation as WorkFlowCustomField.SQLJoin.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides the capability to create custom dropdown values for the Work Flow."
            End Get
        End Property
        ''' <summary>
        ''' Only GUID through SortOrder have columns; CustomFieldId, DisplayOrder and DisplayKey
        ''' have none here.
        ''' </summary>
        Public Enum Fields
            GUID
            CustomField_GUID
            DataValue
            DataDescription
            SortOrder
            CustomFieldId
            DisplayOrder
            DisplayKey
        End Enum
    End Class

End Namespace
