' Defines the master list of conference call participants, keyed by GUID and holding name, phone
' number, rank and location. DBFields builds the field collection on first use and caches it in
' m_DbFields. DBFieldItem, Fn, SQLJoin and the constraint method resolve column names through that
' cache. GUIDRelationship lets another schema point one of its columns at this table's GUID,
' paired with the Name column.
Imports Unique.Utilities
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports Unique.Cairs.Common.Schema
Imports Unique.Meta

Namespace Schema
Partial Public Class ConferenceParticipantMaster
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region " META Properties "

    ''' <summary>
    ''' Returns a new object each call, with the same single "ActiveCalls" ActionClass entry as the
    ''' participant assignment table.
    ''' </summary>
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
        m_DbFields.Add(New DBField(TableName, Fields.Name.ToString, True, GetType(string),100, 2))
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Number.ToString, True, GetType(string),50, 2))
        m_DbFields.Add(New DBField(TableName, Fields.Rank.ToString, False, GetType(string),50, 2))
        m_DbFields.Add(New DBField(TableName, Fields.Location.ToString, False, GetType(string),100, 2))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built once per instance; GetFields assigns m_DbFields itself as well.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

#Region " Create Table      "
    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The DataSet must already contain a table named by TableName before either constraint is
        ' added.
        ADOMod.CreateUNIQUEConstraint( _
            dsNew.Tables(TableName), _
            New String() {Fn(Fields.GUID)} _
        )

        ' Composite uniqueness: two rows may share a Name if their Phone_Number differs. A second
        ' row with the same Name and Phone_Number pair violates this constraint.
        ADOMod.CreateUNIQUEConstraint( _
            dsNew.Tables(TableName), _
            New String() {Fn(Fields.Name), Fn(Fields.Phone_Number)} _
        )
    End Sub

    ''' <summary>
    ''' No column defined here points at another table, so no foreign keys are added.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

#Region " Individual Schema Fields and functions "

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As ConferenceParticipantMaster.Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.Phone_Number, True) yields the table name, a dot, then that field's PermName. The
    ''' constraint code uses the unqualified form.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Description = "Conference Call Participants List."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Creates a throwaway instance on each call, only to read the PermNames of GUID and Name for
    ''' the relationship.
    ''' </summary>
    Friend Shared Function GUIDRelationship(Optional customName As String = "Conference Call Participant") As DBField.SchemaRelationship
        Dim dbStat = New ConferenceParticipantMaster()

        Dim SchemaRel As New DBField.SchemaRelationship(dbStat, dbStat.Fn(Fields.GUID), dbStat.Fn(Fields.Name))

        Return SchemaRel
    End Function

    ''' <summary>
    ''' PhoneNumber has no DBField in GetFields. Only the first five members resolve through
    ''' DBFieldItem and Fn.
    ''' </summary>
    Public Enum Fields
        GUID
        Name
        Phone_Number
        Rank
        Location
        PhoneNumber
    End Enum
End Class
End Namespace
