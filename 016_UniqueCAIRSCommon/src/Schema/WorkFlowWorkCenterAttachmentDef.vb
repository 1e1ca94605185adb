' Describes the table that defines, for one work center placed in a work flow, which kind of
' record may be attached, under what caption, and whether the attachment is required or available.
' Columns are built lazily on first use of DBFields and cached per instance, while Fn and SQLJoin
' use enum names alone and never touch that cache. Rows are children of a work flow work center
' association and link to its GUID without cascade. Index and constraint setup expect the table to
' be present in the DataSet under TblName.
Imports Unique.Utilities

Namespace Schema
Public Class WorkFlowWorkCenterAttachmentDef
    Implements IClsDatabaseSchema
    Implements IClsDataDefinitionChild


    Public Const TblName As String = "WorkFlowWorkCenterAttachmentDef"
    Enum Fields
        GUID
        WorkFlowWorkCenterAssocGUID  'Defines the WorkCenterGUID for this attachment
        SchemaKey 'Defines the type of record to be attached
        Caption 'Defines the caption the of record to be attached
        Require  'Determines if the attachment is Required
        Available 'Determines if the attachment is Available
    End Enum

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim MetaProp As New Unique.Meta.DBSchema.MetaSchemaProperties
        MetaProp.ActionClass.Add("WorkOrder")
        Return MetaProp
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    'Implement fields collection property
    ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields

        Get
            ' Built on first access, then reused for the life of the instance.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
    Private m_DbFields As DBFieldCollection

    Private Function GetFields() As Unique.Utilities.DBFieldCollection

        ' Assigns the cached field directly as well as returning it, so the getter stores the same
        ' collection.
        m_DbFields = New Unique.Utilities.DBFieldCollection

        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.AutoIncrement))
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowWorkCenterAssocGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.None))
        m_DbFields.Add(New DBField(TableName, Fields.SchemaKey.ToString, True, GetType(System.String), 150, , , , , "Defines the type of record to be attached"))
        m_DbFields.Add(New DBField(TableName, Fields.Caption.ToString, False, GetType(System.String), 500, , , , , "Defines the caption the of record to be attached"))
        m_DbFields.Add(New DBField(TableName, Fields.Require.ToString, False, GetType(System.Boolean), , , , , , "Determines if the attachment is Required"))
        m_DbFields.Add(New DBField(TableName, Fields.Available.ToString, False, GetType(System.Boolean), , , , , , "Determines if the attachment is Available"))

        Return m_DbFields

    End Function

    'Define the relationships. Relationships are created when the database is being configured.
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Links to the association's GUID with Rule.None, so no cascade is requested, unlike the
        ' component association table. Deleting an association is not carried over to its
        ' attachment definitions.
        WorkFlowWorkCenterAssoc.RelateToWorkFlowWorkCenterAssoc(dsNew, TableName, _
          Fn(Fields.WorkFlowWorkCenterAssocGUID), Rule.None, Rule.None)

    End Sub

    'Define the indexes. 
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

    End Sub
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

        ' A single constraint covers all three columns together, so rows clash only when GUID,
        ' association GUID and SchemaKey all match.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID), Fn(Fields.WorkFlowWorkCenterAssocGUID), Fn(Fields.SchemaKey)})

    End Sub
    ''' <summary>
    ''' Returns the dbfield associated with the given enumeration.
    ''' </summary>
    ''' <param name="WhichField">Enum member whose dbfield will be returned</param>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Reading this builds the field list if it does not exist yet.
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String

        Get
            ' The enum text is the column name, matching the names GetFields registers.
            Dim strRet As String = WhichField.ToString
            If IncludeTableInName = True Then
                strRet = TableName & "." & strRet
            End If
            Return strRet
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' For example, SchemaKey, "=" and "'X'" give
        ' WorkFlowWorkCenterAttachmentDef.SchemaKey='X'. Value is appended unchanged, so quoting
        ' is left to the caller.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return False
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return "Establishes an Association between Work Flow and Work Center.  Also relates these to Time Frame, Time Frame Position, and establishes whether Work Center is required or optional."
        End Get
    End Property

    Public ReadOnly Property FnParentGuid As String Implements IClsDataDefinitionChild.FnParentGuid
        Get
            ' The parent key is the work center association, so definitions are grouped under one
            ' work center's place in a work flow.
            Return Fn(Fields.WorkFlowWorkCenterAssocGUID)
        End Get
    End Property
End Class
End Namespace
