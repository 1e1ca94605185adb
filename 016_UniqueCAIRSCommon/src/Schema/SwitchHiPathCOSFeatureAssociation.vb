' Defines a link table that associates a switch class of service record with a HiPath COS feature
' record, one row per pair. GetFields builds the fields once and DBFields caches them in
' m_DbFields. DBFieldItem, Fn and SQLJoin find fields in that cache by the text of a Fields
' member. The constraint and index methods look the table up in the given DataSet by TableName, so
' it must already be present.
Imports Unique.Utilities
Imports Unique.Cairs.APIBase
Imports System.Data

Namespace Schema
Partial Public Class SwitchHiPathCOSFeatureAssociation
    Implements Utilities.IClsDataDefinition, IClsDatabaseSchema

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim MetaInformation As New Meta.DBSchema.MetaSchemaProperties
        MetaInformation.ActionClass.Add("Switch")
        Return MetaInformation
    End Function
    Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Adds a generated GUID plus the two parent keys, and each key field carries its relationship
    ''' to its parent table. It stores the collection in m_DbFields and returns it for DBFields to
    ''' cache.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewID))
        m_DbFields.Add(New DBField(TableName, Fields.COSGUID.ToString, True, GetType(Guid), p_schemaRelationship:=SwitchClassOfService.GUIDRelationship(""), p_fieldDescription:="Relates to the switch class of service record."))
        m_DbFields.Add(New DBField(TableName, Fields.COSFeatureGUID.ToString, True, GetType(Guid), p_schemaRelationship:=SwitchHiPathCOSFeature.GUIDRelationship(), p_fieldDescription:="Relates to the COS Feature record."))
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    ''' <summary>
    ''' GUID is unique on its own, and the composite constraint allows each class of service and
    ''' feature pair only once. A second row with the same COSGUID and COSFeatureGUID is rejected
    ''' even if it has a new GUID.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.COSGUID, False), Fn(Fields.COSFeatureGUID, False)})
    End Sub
    ''' <summary>
    ''' Both links use Cascade for both rules, so changes to either parent row carry to its
    ''' association rows.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        SwitchHiPathCOSFeature.RelateToGUID(dsNew, TableName, Fn(Fields.COSFeatureGUID, False), Rule.Cascade, Rule.Cascade)
        SwitchClassOfService.RelateToCOSGuid(dsNew, TableName, Fn(Fields.COSGUID, False), Rule.Cascade, Rule.Cascade)
    End Sub
    ''' <summary>
    ''' Each parent key gets its own non-unique index, in addition to the composite unique
    ''' constraint on the pair.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.COSGUID, False)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.COSFeatureGUID, False)})
    End Sub
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public Enum Fields
        GUID
        COSGUID
        COSFeatureGUID
    End Enum
    ''' <summary>
    ''' If the PermName is COSGUID and IncludeTableInName is True, the result is the table name, a
    ''' dot, then COSGUID. The constraint and index methods pass False to get the bare name.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property
    ''' <summary>
    ''' Value follows Operator unchanged, so the caller supplies any quoting.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' For example, SQLJoin(Fields.COSGUID, "=", "'x'") gives the qualified name followed
        ' directly by ='x'.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property Description() As String
        Get
            Return "Associatesthe HiPath COS Feature to the switch class of service."
        End Get
    End Property

    ''' <summary>
    ''' The only table in this document hidden from users.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
End Namespace
