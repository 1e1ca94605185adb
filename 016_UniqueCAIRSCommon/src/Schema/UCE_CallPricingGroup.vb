' Defines the call pricing group table: a GUID and a unique group name that, per its Description,
' links currency type and rates. Column definitions are built lazily through DBFields and reached
' by Fields member via DBFieldItem and Fn. Two Shared helpers let other schemas depend on this
' one. RelateToGroupGUID adds a foreign key from another table to this GUID, and GUIDRelationship
' describes that link for DBField definitions. GetChanges records one change entry for the group
' name column.
Imports Unique.Utilities
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports Unique.Meta
Imports Unique.Cairs.Common.Schema

Namespace Schema
Partial Public Class UCE_CallPricingGroup
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region " META Properties "

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim p As New Meta.DBSchema.MetaSchemaProperties()
        p.ActionClass.Add("ActiveCalls")
        Return p
    End Function

#End Region

#Region " Table Name         "

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property
#End Region

#Region " Field definitions "

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

        m_DbFields.Add(New DBField(TableName, Fields.Call_Pricing_Group.ToString, True, GetType(string), 15,2,,,,"Name of the Exchange."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Uses the three-argument ChangeSchemaItem form. It pairs the string "CallPricingGroup_Name"
    ''' with the current enum name "Call_Pricing_Group", whereas the other schemas here pass only a
    ''' name and a DateTime.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim listOfChanges = New List(Of Utility.ChangeSchemaItem)
        Dim newNameChange = New Utility.ChangeSchemaItem("CallPricingGroup_Name", Fields.Call_Pricing_Group.ToString(), New DateTime(2009, 6, 23))
        listOfChanges.Add(newNameChange)

        Return listOfChanges
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy build: GetFields runs on the first read only, and later reads return the cached
            ' collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

#Region " Create Table      "
    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' A separate single-column constraint, so each group name may occur once. Two rows with
        ' the same name violate it even when their GUIDs differ.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Call_Pricing_Group)})
    End Sub

    ''' <summary>
    ''' No column defined here points at another table. Other tables link to this one through
    ''' RelateToGroupGUID instead.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub


#End Region

#Region " Individual Schema Fields and functions "

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As UCE_CallPricingGroup.Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.Call_Pricing_Group, True) returns the table name, a dot, then that column's
    ''' PermName. CreateTableConstraints uses the unqualified form.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    ''' <summary>
    ''' Builds a throwaway instance only to read TableName and the GUID PermName. p_TableToRelate
    ''' and p_FieldToRelate name the child table and column in p_dsNew that get bound to this GUID.
    ''' Both rules default to None, so a caller that wants cascading must pass them.
    ''' </summary>
    Public Shared Sub RelateToGroupGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Data.Rule = Data.Rule.None, Optional ByVal UpdateRule As Data.Rule = Data.Rule.None)
        Dim TollTicketTbl As New UCE_CallPricingGroup
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TollTicketTbl.TableName, p_FieldToRelate, TollTicketTbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Value is appended unchanged after Operator, with no spacing added.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Description = "Provides the Call Pricing Group name linking the Currency Type and Rates together."
        End Get
    End Property

#End Region

    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim schema = New UCE_CallPricingGroup()

        ' Passes the enum names themselves rather than Fn PermNames, as
        ' ConferenceParticipantMaster does. GUID is the key and Call_Pricing_Group is the second
        ' column.
        Dim schemaRel As New DBField.SchemaRelationship(schema, Fields.GUID.ToString, False, Fields.Call_Pricing_Group.ToString)

        Return schemaRel
    End Function
    Public Enum Fields
        GUID
        Call_Pricing_Group
    End Enum
End Class
End Namespace
