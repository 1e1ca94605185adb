' Describes one table of intercom groups, each tied to a switch and to that switch's site. Derived
' classes supply the table name, the version-stamp column and the directory-line schema. GetFields
' builds the column list once into m_DbFields through DBFields, and DBFieldItem, Fn and SQLJoin
' find columns by the Fields enum member's name. The constraint, foreign-key and index methods
' each need a DataSet that already holds a table named TableName. Other schemas call RelateToGUID
' to point their own columns at this table's GUID.
Imports Unique.CAIRS.Common.Schema.Definition
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Switch Intercom Groups.
''' </summary>
Partial Public MustInherit Class SwitchIntercomGroupBase
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsBetaSchema

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ret As New MetaSchemaProperties
        ret.ActionClass.Add("Switch")
        Return ret
    End Function

    Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
        Get
            Return "SetDevice"
        End Get
    End Property

#Region "Table Creation"

#Region "DBFields"
    ''' <summary>
    ''' The fields related to this table.  Call DBFields to get them, not this directly; this function will be called as needed.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' Replaces any earlier collection. Columns are added in this order: GUID, the two parent
        ' keys, the three data columns, and last the version stamp from the derived class.
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

        Dim fieldSwitchSiteGUID As New DBField(TableName, Fields.SwitchSiteGUID.ToString, False, GetType(Guid),,,,,,"The site for the related switch.")

        m_DbFields.Add(fieldSwitchSiteGUID)

        ' Unlike SwitchSiteGUID, this column carries Schema.Switch.SwitchGUIDRelationship() in its
        ' own definition. Both columns also get foreign keys in CreateForeignKeyConstraints.
        Dim fieldSwitchGUID As New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid),,, Schema.Switch.SwitchGUIDRelationship(),,,"Identifies the Switch.")

        m_DbFields.Add(fieldSwitchGUID)

        m_DbFields.Add(New DBField(TableName, Fields.Intercom_Group_Name.ToString, True, GetType(String), 35, , , , , "Provides the Intercom Group Name for the selected Intercom Group."))

        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "Provides a description for the selected Switch Intercom Group."))

        m_DbFields.Add(New DBField(TableName, Fields.Centrex_Group.ToString, False, GetType(String), 15, , , , , "Provides information regarding the CX Group."))

        m_DbFields.Add(CreateVersionStampField())
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Table Constraints"
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' GUID is unique on its own, and the pair SwitchGUID plus Intercom_Group_Name is unique.
        ' So one switch cannot hold two groups named "Sales", while two different switches can
        ' each have one.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Intercom_Group_Name))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Rule.None for delete and update means ADO.NET takes no action on these rows when a
        ' referenced site or switch row is changed or deleted.
        Schema.Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SwitchSiteGUID), System.Data.Rule.None, System.Data.Rule.None)
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSiteGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))
    End Sub

#End Region

#End Region

#Region "Properties"

#Region "Field Names"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The enum member's name is the collection key, so Fields.Centrex_Group finds the
            ' field added under "Centrex_Group". Renaming an enum member therefore changes which
            ' key is looked up.
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim fld As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                fld = TableName & "." & fld
            End If
            Return fld
        End Get
    End Property

    ''' <summary>
    ''' This produces a table-qualified comparison of the form
    ''' "&lt;TableName&gt;.&lt;field&gt;&lt;Operator&gt;&lt;Value&gt;".
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Value is appended exactly as given, with no quoting. For example,
        ' SQLJoin(Fields.SwitchGUID, "=", "S.GUID") gives TableName, a dot, the SwitchGUID
        ' PermName, then "=S.GUID".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

#End Region

#Region "Create Fields for Foreign Keys"
    Friend Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
        ' The table named by p_TableToRelate gets the foreign key: its p_GUIDFieldToRelate column
        ' references this table's GUID column. The delete and update rules are passed through
        ' unchanged.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule:=DeleteRule, UpdateRule:=UpdateRule)
    End Sub

#End Region

    Public Enum Fields
        GUID
        SwitchSiteGUID
        SwitchGUID
        Intercom_Group_Name
        Description
        Centrex_Group
    End Enum
    ''' <summary>
    ''' Not read in this class. SwitchIntercomGroupMemberBase reaches the directory-line table
    ''' through it when it relates member rows.
    ''' </summary>
    Public MustOverride ReadOnly Property SchemaDirectoryLine As SetDirectoryLineBase
    Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Public MustOverride ReadOnly Property Description As String
    Protected MustOverride Function CreateVersionStampField() As DBField
End Class
End Namespace
