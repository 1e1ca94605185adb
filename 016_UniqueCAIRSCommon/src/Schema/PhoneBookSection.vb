' Defines the phone book section table, which orders the sections of a phone book within each
' site. RelateToGuid and GUIDRelationship let other tables reference a section's GUID, and
' GetChanges records two earlier column names. The field list is built once by GetFields and
' cached through DBFields. The Create methods apply per-site unique constraints, a site foreign
' key and indexes to a DataSet, using column names resolved through Fn.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class PhoneBookSection
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema
    Public Enum Fields
        GUID
        SiteGUID
        Phone_Book_Section_Code
        Phone_Book_Section_Name
        Sort_Order
        New_Page
    End Enum

    ''' <summary>
    ''' Creates a temporary instance only to read its table name and GUID column name. It then adds
    ''' a foreign key from p_TableToRelate's field to that GUID, with both rules defaulting to
    ''' Rule.None and an empty string passed as the third text argument.
    ''' </summary>
    Friend Shared Sub RelateToGuid(p_dsNew As DataSet, p_TableToRelate As String, p_GuidFieldToRelate As String, Optional deleteRule As Rule = Rule.None, Optional updateRule As Rule = Rule.None)
        Dim Schema As New PhoneBookSection
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Schema.TableName, p_GuidFieldToRelate, Schema.Fn(Fields.GUID), deleteRule, "", updateRule)
    End Sub

    ''' <summary>
    ''' Builds the relationship on the GUID field, with Phone_Book_Section_Name as the only entry in
    ''' its string array.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim Schema As New PhoneBookSection
        Return New DBField.SchemaRelationship(Schema, Fields.GUID.ToString, False, New String() {Fields.Phone_Book_Section_Name.ToString})
    End Function

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Props As New MetaSchemaProperties
        Props.ActionClass.Add("Organization")
        Return Props
    End Function
    ''' <summary>
    ''' Records two renames as ChangeSchemaItem entries: Section_Code became
    ''' Phone_Book_Section_Code, and Section_Name became Phone_Book_Section_Name.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim L As New List(Of Utility.ChangeSchemaItem)
        L.Add(Utility.ChangeSchemaItem.RenamedField("Section_Code", Fields.Phone_Book_Section_Code.ToString, New Date(2002, 12, 2)))
        L.Add(Utility.ChangeSchemaItem.RenamedField("Section_Name", Fields.Phone_Book_Section_Name.ToString, New Date(2002, 12, 2)))
        Return L
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Replaces m_DbFields with a new list and returns it. SiteGUID is the only field tied to
    ''' another table, through Site.GUIDRelationship called with Nothing and False.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid), p_schemaRelationship:=Site.GUIDRelationship(Nothing, False), p_fieldDescription:="Related site."))
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Book_Section_Code.ToString, True, GetType(String), 20, p_fieldDescription:="Section Code"))
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Book_Section_Name.ToString, True, GetType(String), 50, p_fieldDescription:="Section Name"))
        m_DbFields.Add(New DBField(TableName, Fields.Sort_Order.ToString, True, GetType(Int32), p_fieldDescription:="The sort order for the sections."))
        m_DbFields.Add(New DBField(TableName, Fields.New_Page.ToString, True, GetType(Boolean), p_fieldDescription:="Whether or not to start a new page for this section."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' The list is built on first access and reused after that.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        'Add primary key constraint on GUID
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

        ' Name and code are checked as two separate pairs with SiteGUID. Within one site, two
        ' sections can share neither a name nor a code, but different sites may reuse both.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SiteGUID), Fn(Fields.Phone_Book_Section_Name))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SiteGUID), Fn(Fields.Phone_Book_Section_Code))
    End Sub
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Links SiteGUID to Site, passing Rule.None for both the delete and the update rule.
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
    End Sub
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique indexes, because many sections may share a sort value or a site.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Sort_Order))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SiteGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName, prefixed with the table name and a dot when IncludeTableInName
    ''' is True.
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim S As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then S = Me.TableName & "." & S
            Return S
        End Get
    End Property
    ''' <summary>
    ''' Value is appended exactly as passed after Operator, so callers supply any quoting it
    ''' needs.
    ''' </summary>
    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' For example, Sort_Order with ">" and "3" gives the qualified Sort_Order name followed
        ' directly by ">3".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "Organizational tree for determining the order of a phone book."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
