' Defines the SPSRFiles table, which stores a file's name, extension and contents as SqlBinary
' alongside a PackageGUID. DBFields builds the column collection the first time it is read, and
' DBFieldItem and Fn translate a Fields member into its PermName from that collection. Constraint
' creation works on a DataSet passed in. It adds a unique constraint on GUID and a foreign key
' from PackageGUID, set up through ConfigurationPackage.RelateToConfigurationPackage.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports System.Data.SqlClient

Namespace Schema
Public Class SPSRFiles
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProp As New Meta.DBSchema.MetaSchemaProperties
        oProp.ActionClass.Add("Subscribers")
        Return oProp
    End Function

    Public Shared ReadOnly Property TblName As String
        Get
            Return "SPSRFiles"
        End Get
    End Property

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Enum Fields
        GUID
        FileName
        Extension
        FileData
        PackageGUID
    End Enum

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' Each of the other Add calls passes a trailing string, but the GUID call stops at the
        ' default argument.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.FileName.ToString, True, GetType(String), , DbFieldDefault.Empty, , , , "Name"))
        m_DbFields.Add(New DBField(TableName, Fields.Extension.ToString, True, GetType(String), , DbFieldDefault.Empty, , , , "File Extension"))
        ' FileData is typed as SqlBinary from System.Data.SqlTypes rather than as a CLR byte
        ' array.
        m_DbFields.Add(New DBField(TableName, Fields.FileData.ToString, True, GetType(System.Data.SqlTypes.SqlBinary), , DbFieldDefault.Empty, , , , "Binary data for file"))
        m_DbFields.Add(New DBField(TableName, Fields.PackageGUID.ToString, True, GetType(Guid), , DbFieldDefault.Empty, , , , "FK to the Subscriber Portal Package"))
        Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Created lazily; repeated reads return the cached collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Requires dsNew to hold a table named SPSRFiles, found by TableName.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Passes Rule.Cascade before Rule.None, the same positions in which RelateToGUID takes its
        ' delete and update rules.
        ConfigurationPackage.RelateToConfigurationPackage(dsNew, TableName, Fn(Fields.PackageGUID), Data.Rule.Cascade, Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' This lookup works only because every Fields member is added in GetFields under its
            ' enum name.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                ' For instance, Fields.PackageGUID with IncludeTableInName True becomes
                ' "SPSRFiles." plus the field's PermName.
                strName = TableName & "." & strName
            End If
            Return strName
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Allows users the ability to add files to download when a TCO is entering a Service Request on the portal"
        End Get
    End Property

End Class
End Namespace
