' Describes a lookup table of land radio types, holding a GUID key and a unique Radio_Type text.
' Its Fn builds column names from the enum text alone, so naming a column never touches DBFields.
' This lets the shared helpers create a throwaway instance just to get the table and key names.
' Other schemas point at this table through RelateToGUID and GUIDRelationship. The schema defines
' no foreign keys or indexes of its own.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.DBField
Imports System.Data

Namespace Schema
Public Class LandRadioType
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim result As New MetaSchemaProperties
        With result
            .ActionClass.Add("LandRadio")
            ' Fn is cheap here, because it does not force GetFields to run.
            .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Radio_Type))
        End With
        Return result
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewID))
        m_DbFields.Add(New DBField(TableName, Fields.Radio_Type.ToString, True, GetType(System.String), 150, p_fieldDescription:="Identifies the type of land radio."))

        Return m_DbFields
    End Function


    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Private m_DbFields As DBFieldCollection

    ''' <summary>
    ''' Both unique constraints use the short overload, with no "Sets" file group. The second one
    ''' stops two rows from sharing the same Radio_Type text.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Radio_Type))

    End Sub
    ''' <summary>
    ''' Left empty on purpose: this table refers to no other. Tables that refer to it call
    ''' RelateToGUID instead.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub


    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Uses the enum name itself rather than a PermName from DBFields. For example,
    ''' Fn(Fields.Radio_Type, True) gives TableName &amp; ".Radio_Type".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Result As String = WhichField.ToString
            If IncludeTableInName Then
                Result = TableName & "." & Result
            End If
            Return Result
        End Get
    End Property
    Enum Fields
        GUID
        Radio_Type
    End Enum

    Public ReadOnly Property Description As String
        Get
            Return "Types of land radios."
        End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Adds a foreign key from the caller's field to this table's GUID. It uses a fresh instance
    ''' only to read TableName and Fn, and passes an empty string for the constructor argument that
    ''' sits between the two rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As Rule)
        Dim LandRadioType As New LandRadioType
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, LandRadioType.TableName, p_GUIDFieldToRelate, LandRadioType.Fn(LandRadioType.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
    ''' <summary>
    ''' Points at GUID as the key and supplies Radio_Type as the only entry in the name array. Any
    ''' field carrying this relationship therefore resolves to this table's rows.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim LandRadioType As New LandRadioType
        Return New DBField.SchemaRelationship(LandRadioType, LandRadioType.Fields.GUID.ToString, New String() {LandRadioType.Fields.Radio_Type.ToString})
    End Function

End Class
End Namespace
