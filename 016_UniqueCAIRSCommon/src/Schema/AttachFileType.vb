' Defines the schema of the attachment file type table: a GUID key plus Extension (width 10) and
' Description (width 50). DBFields builds the column list on first use and caches it. Fn, SQLJoin
' and CreateTableConstraints all resolve column names through that cache, and
' CreateTableConstraints needs a DataSet that already holds a table named TableName.
Option Explicit On
Option Strict On

Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.ADOMod
Imports Unique.Cairs.APIBase
Imports System.ComponentModel
Namespace Schema
Partial Public Class AttachFileType
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>
    ''' Builds a new metadata object on each call, with Building as its only action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim mi As New Unique.Meta.DBSchema.MetaSchemaProperties
        With mi
            .ActionClass.Add("Building")
        End With
        Return mi
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return AttachFileType.TblName
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the column list from scratch, stores it in the cached field and returns it;
    ''' DBFields calls it only while that cache is empty.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, AttachFileType.Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(TableName, AttachFileType.Fields.Extension.ToString, True, GetType(String), 10, , , , , "File extensions."))
        m_DbFields.Add(New DBField(TableName, AttachFileType.Fields.Description.ToString, True, GetType(String), 50, , , , , "Provides attaching file Type."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Makes GUID unique in the DataSet table, using Fn so the constraint names the column's
        ' PermName rather than the enum text.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Me.Fn(AttachFileType.Fields.GUID)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As AttachFileType.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName, prefixed with the table name and a dot when IncludeTableInName
    ''' is True.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As AttachFileType.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Temp As String

            Temp = Me.DBFieldItem(WhichField).PermName

            If IncludeTableInName Then
                Temp = Me.TableName & "." & Temp
            End If
            Fn = Temp
        End Get
    End Property

    ''' <summary>
    ''' Joins the qualified column, the operator and the value exactly as given, with no spaces or
    ''' quoting added, so the caller supplies both.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As AttachFileType.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function

#Region "UI"

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Provides File Types for Attachment."
        End Get
    End Property

#End Region

End Class
End Namespace
