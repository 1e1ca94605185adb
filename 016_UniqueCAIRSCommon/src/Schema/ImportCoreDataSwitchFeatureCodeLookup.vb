' Defines the schema of a lookup table under the Switch action class that pairs a code GUID found
' in the XML file with the code GUID chosen for it. DBFields builds the field collection on first
' use and caches it, and Fn, SQLJoin and the default indexer read column names from that cached
' collection. The constraint methods look the table up in the DataSet they are given by TableName,
' so the table must already be in that DataSet.
Imports System.Data
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema


Namespace Schema
''' <summary>
''' Used as a lookup for the CORE Data XML Export to map the Switch Feature codes to the Code Table Feature Codes by GUID selected.
''' </summary>
Partial Public Class ImportCoreDataSwitchFeatureCodeLookup
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New MetaSchemaProperties()
        properties.ActionClass.Add("Switch")
        Return properties
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Only GUID gets a NewGuid default, so CodeGUID and XMLFileCodeGUID must be supplied when a
    ''' row is added; the collection holds three of the seven Fields members.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(TableName, Fields.CodeGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Code for the GUID selected."))
        m_DbFields.Add(New DBField(TableName, Fields.XMLFileCodeGUID.ToString, True, GetType(Guid), , , , , , "Code GUID found in the XML file"))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first call fills m_DbFields; later calls return that same collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))
        ' A code and an XML code may each appear in many rows, but each pairing of the two may
        ' appear only once.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CodeGUID, False), Fn(Fields.XMLFileCodeGUID, False))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade is passed for both the delete and update rules on the CodeGUID link.
        SwitchFeatureCode.RelateToCodeGUID(dsNew, TableName, Fn(Fields.CodeGUID, False), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' For example, Fn(Fields.CodeGUID, True) returns TableName, a dot, then the CodeGUID
            ' PermName.
            Dim ReturnString As String = Me(WhichField).PermName

            If IncludeTableInName Then ReturnString = String.Concat(Me.TableName, ".", ReturnString)

            Return ReturnString
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Operator and Value are appended exactly as given, so the caller supplies any spaces or
        ' quoting.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return ""
        End Get
    End Property
    Public Enum Fields
        GUID
        CodeGUID
        XMLFileCodeGUID
        ImportedSwitchFeatureCodeGUID
        ExistingSwitchFeatureCodeGUID
        CodeValue
        FunctionalCodeGUID
    End Enum
End Class
End Namespace
