' Describes a table of alternate names, each row tied by DirectoryMainGUID to a directory main
' record. The field definitions are built once, on the first read of DBFields. After that, Fn,
' DBFieldItem, SQLJoin and the constraint and index builders all look columns up in that
' collection by enum member name. CreateTableConstraints, CreateForeignKeyConstraints and
' CreateIndexes each fetch their table from the passed DataSet by TableName, so that table must
' already be present.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.DBField
Imports System.Data

Namespace Schema
Public Class DirectoryAlternateName
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' Reading Fn here forces the lazy field build. Alternate_Name is the only column listed as
    ''' needed by sync.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim result As New MetaSchemaProperties
        With result
            .ActionClass.Add("DirectoryLine")
            .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Alternate_Name))
        End With
        Return result
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Assigns m_DbFields directly as well as returning it, so the collection is already in the
    ''' field when DBFields stores the result. Each entry is keyed by an enum member's name, which
    ''' is the name DBFieldItem later looks up.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewID))
        m_DbFields.Add(New DBField(TableName, Fields.DirectoryMainGUID.ToString, True, GetType(System.Guid), p_fieldDescription:="Identifies the Directory Main."))
        m_DbFields.Add(New DBField(TableName, Fields.Alternate_Name.ToString, True, GetType(System.String), 50, p_fieldDescription:="Provides alternate names for the selected Directory Name."))
        Return m_DbFields
    End Function


    ''' <summary>
    ''' Builds the collection only when m_DbFields is Nothing. Later reads return the same instance,
    ''' so changes made to it by callers persist.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Private m_DbFields As DBFieldCollection

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim args As New ADOMod.BuildConstraintArgs
        With args
            .Table = dsNew.Tables(Me.TableName)
            .SetFieldsToIndex(Fn(Fields.GUID))
            .FileGroup = "Sets"
        End With
        ADOMod.CreateUNIQUEConstraint(args)
        ' This composite unique constraint means one directory main row cannot have the same
        ' alternate name twice. Different main rows may still share a name.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.DirectoryMainGUID), Fn(Fields.Alternate_Name))

    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Passes Rule.Cascade for both rules, so changes to the related directory main row carry
        ' through to its alternate names.
        DirectoryLine.RelateToDirectoryMainGuid(dsNew, TableName, Fn(Fields.DirectoryMainGUID), Rule.Cascade, Rule.Cascade)
    End Sub


    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        Dim tbl As DataTable = dsNew.Tables(TableName)
        ADOMod.CreateIndexNonUnique(tbl, Fn(Fields.Alternate_Name))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName rather than the enum text. With IncludeTableInName it returns
    ''' TableName, a dot, then that name.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Result As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Result = TableName & "." & Result
            End If
            Return Result
        End Get
    End Property
    ''' <summary>
    ''' Any member added here needs a matching entry in GetFields, because DBFieldItem looks fields
    ''' up by the member's name.
    ''' </summary>
    Enum Fields
        GUID
        DirectoryMainGUID
        Alternate_Name
    End Enum
    ''' <summary>
    ''' Joins the qualified column, the operator and the value exactly as passed, with no spacing or
    ''' quoting added. For example, Operator " = " with Value "x" gives the qualified name followed
    ''' by " = x".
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
            Return "Identifies the Directory Line and provides an Alternate Names."
        End Get
    End Property
End Class
End Namespace
