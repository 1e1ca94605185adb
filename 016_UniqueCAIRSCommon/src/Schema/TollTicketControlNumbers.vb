' Defines the table of toll ticket control numbers, where each row holds a record GUID, the
' control number text, a byte status, the owning TCO and a date column. GetFields builds that
' definition once and DBFields caches it, while Fn and SQLJoin build column names from the cached
' fields' PermName values. The schema methods add a unique constraint on the GUID and another on
' the control number to a DataSet table named TableName. GUIDRelationship lets other code in the
' assembly point a GUID column at this table.
Imports System.Data
Imports Unique.CAIRS.Common.APIBase
Imports Unique.Utilities

Namespace Schema
Partial Public Class TollTicketControlNumbers
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema


    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim e As New Unique.Meta.DBSchema.MetaSchemaProperties
        e.ActionClass.Add("Organization")
        e.ActionClass.Add("TollTicketMain")
        Return e
    End Function

    '----------------------------------------------------------------------------------------
    ''' <summary>The name of the table in the database.</summary>
    '----------------------------------------------------------------------------------------
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.AddItem(New DBField(TableName, Fields.GUID.ToString, , GetType(Guid)))
        m_DbFields.AddItem(New DBField(TableName, Fields.Control_Number.ToString, , GetType(String), 50))
        Dim dbf as DBField
        ' AddItem returns the added field, which is kept so its dropdown can be set. Status values
        ' are then offered from the TollTicketControlNumbers.Status DTO enum, and Min is used when
        ' the column is aggregated in a view.
        dbf = m_DbFields.AddItem(New DBField(TableName, Fields.Status.ToString, , GetType(Byte), p_sqlAggregateTypeInView:=DBField.SqlAggregateType.Min))
        dbf.DropdownManager = New DBField.DropdownManagerClass(GetType(DTO.Table.TollTicketControlNumbers.Status))
        m_DbFields.AddItem(New DBField(TableName, Fields.TCOGuid.ToString, False, GetType(Guid), , , TCOMain.GUIDRelationship("TCO")))
        

        m_DbFields.AddItem(New DBField(TableName, Fields.Date_Stamp_For_Delete_In_13_Months.ToString, , GetType(DateTime)))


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

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Although it is placed in CreateIndexes, this adds a unique constraint, so no two rows
        ' may share the same Control_Number text.
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Control_Number)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim Fieldname As String
            ' Resolves through the cached field, so calling Fn before DBFields has been built
            ' triggers GetFields.
            Fieldname = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then Fieldname = String.Concat(Me.TableName, ".", Fieldname)
            Return Fieldname
        End Get
    End Property

    '----------------------------------------------------------------------------------------
    ''' <summary>
    ''' Return a string to use in a where clause to relate this table to other tables.  Prefixes the fieldname with the tablename.
    ''' </summary>
    ''' <param name="Operator">ie =, &lt;&gt;.  Always use Operator = "=" for joins.</param>
    ''' <param name="Value">The value to set the operator to, or the field to join to.</param>
    '----------------------------------------------------------------------------------------
    Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
        ' For example, SQLJoin(Fields.Control_Number, "=", "'X'") returns the table-qualified
        ' Control_Number column followed immediately by "='X'". Value is appended as given, so any
        ' quoting must already be in it.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Return "List of all regular control numbers created and/or assigned."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Creates a temporary TollTicketControlNumbers instance to read its column names, and pairs
    ''' the GUID column with the Control_Number column in the returned relationship.
    ''' </summary>
    Friend Shared Function GUIDRelationship(Optional ByVal customName As String = "Control Number") As DBField.SchemaRelationship
        Dim Schema As New TollTicketControlNumbers
        Return New DBField.SchemaRelationship(Schema, Schema.Fn(Fields.GUID), Schema.Fn(Fields.Control_Number))
    End Function

    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

    End Function
    ''' <summary>
    ''' GetFields adds only GUID, Control_Number, Status, TCOGuid and
    ''' Date_Stamp_For_Delete_In_13_Months, so looking up any other member asks for a name the
    ''' collection does not hold.
    ''' </summary>
    Public Enum Fields
        GUID
        Control_Number
        Status
        TCOGuid
        Date_Stamp_For_Delete_In_13_Months
        InternalNumber
        StatusCode
        ControlNumber
    End Enum
End Class
End Namespace
