' Describes the Assignment table to the schema builder. It supplies the column list, non-unique
' indexes, a unique constraint on GUID, and metadata that tags the table with the SetManagement
' action class. It also records one column removal. Every column lookup is keyed by the Fields
' enum, because DBFieldItem, Fn and SQLJoin all find a column by an enum member's name. The column
' list is built lazily on the first read of DBFields. The shared Friend helpers create throwaway
' instances so that other schema classes can wire foreign keys to or from Assignment without
' holding one.
Imports Unique.Utilities

Namespace Schema
Public Class Assignment
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema

#Region "Declarations"
    Public Const TblName As String = "Assignment"
    ''' <summary>
    ''' Cache of the column definitions; it stays Nothing until DBFields is first read, then holds
    ''' the collection GetFields built.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Each member's name must equal a column name added in GetFields, because DBFieldItem finds a
    ''' column by the member's ToString text.
    ''' </summary>
    Public Enum Fields
        GUID
        SegmentGUID
        SetGUID
        CiscoSetGUID
        AS5300SetGUID
        StandardDirectoryGUID
        StandardSetGUID
        Connection_Sequence
        Guid_CarrierGuid
        Install_Date
        ' Named by the client's NumberDropDown (the remote directory number a number picker sets); nullable, session-8 ruling.
        RemoteDirNumber
    End Enum
#End Region

#Region "Methods"
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim toReturn As New Meta.DBSchema.MetaSchemaProperties
        toReturn.ActionClass.Add("SetManagement")
        Return toReturn
    End Function
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds the collection from scratch and also assigns it to m_DbFields; callers go through
    ''' DBFields, so this runs once per instance. Every column except GUID gets a description, the
    ''' six relation GUID columns default to null, and Connection_Sequence defaults to zero.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid)))

        m_DbFields.Add(New DBField(TableName, Fields.SegmentGUID.ToString(), False, GetType(System.Guid), , DbFieldDefault.NullDefault, , , ,
                                   "Identifies the segment for assignment."))

        m_DbFields.Add(New DBField(TableName, Fields.SetGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.NullDefault, , , ,
                                   "Identifies the set for assignment."))

        m_DbFields.Add(New DBField(TableName, Fields.CiscoSetGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.NullDefault, , , ,
                                  "Identifies the Cisco set for assignment."))

        m_DbFields.Add(New DBField(TableName, Fields.AS5300SetGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.NullDefault, , , ,
                                   "Identifies the AS5300 set for assignment."))

        m_DbFields.Add(New DBField(TableName, Fields.StandardDirectoryGUID.ToString(), False, GetType(System.Guid), , DbFieldDefault.NullDefault, , , ,
                                   "Relates to a standard directory record."))

        m_DbFields.Add(New DBField(TableName, Fields.StandardSetGUID.ToString, False, GetType(System.Guid), , DbFieldDefault.NullDefault, , , ,
                                   "Relates to a standard set record."))

        m_DbFields.Add(New DBField(TableName, Fields.Connection_Sequence.ToString(), True, GetType(Integer), , DbFieldDefault.Zero, , , ,
                                   "Provides a default order in which the connectivity is loaded."))
        m_DbFields.Add(New DBField(TableName, Fields.Guid_CarrierGuid.ToString, False, GetType(Guid), , , , , , "The carrier of the assignment."))
        m_DbFields.Add(New DBField(TableName, Fields.Install_Date.ToString, False, GetType(DateTime), , , , , , "The install date of the assignment."))

        ' Named by the client's NumberDropDown (the remote directory number a number picker sets); nullable, session-8 ruling.
        m_DbFields.Add(New DBField(TableName, Fields.RemoteDirNumber.ToString, False, GetType(Guid), p_fieldDescription:="The Remote Dir Number of the assignment (named by the client's set management)."))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Only the six relation GUID columns are indexed; Guid_CarrierGuid, Install_Date and
        ' RemoteDirNumber get no index.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Assignment.Fields.AS5300SetGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Assignment.Fields.CiscoSetGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Assignment.Fields.SegmentGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Assignment.Fields.SetGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Assignment.Fields.StandardDirectoryGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Assignment.Fields.StandardSetGUID)})
    End Sub
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' GUID carries the table's only unique constraint, so each row's GUID must be distinct.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Assignment.Fields.GUID)})
    End Sub
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property
    ''' <summary>
    ''' Returns the column's PermName, optionally qualified with the table name; for a PermName of
    ''' SetGUID and IncludeTableInName True, the result is Assignment.SetGUID.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim toReturn As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                toReturn = TableName & "." & toReturn
            End If
            Return toReturn
        End Get
    End Property
    ''' <summary>
    ''' Concatenates without adding spaces, so the operator must carry its own:
    ''' SQLJoin(Fields.SegmentGUID, " = ", "Segment.GUID") gives Assignment.SegmentGUID =
    ''' Segment.GUID when PermName is SegmentGUID.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region


#Region "Utility Methods"
    ''' <summary>
    ''' Adds a foreign key in which the chosen Assignment column references p_PrimaryField of
    ''' p_PrimaryTable, with the given delete and update rules; the new Assignment exists only to
    ''' resolve TableName and the column's PermName.
    ''' </summary>
    Friend Shared Sub ReferenceSpecificAssignmentTypeInTable(ByVal p_dsNew As DataSet, ByVal p_PrimaryTable As String, ByVal p_PrimaryField As String, ByVal RelatedGUIDFieldInAssignment As Fields, _
       ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim objData As New Assignment
        ADOMod.CreateForeignKey(p_dsNew, objData.TableName, p_PrimaryTable, objData.Fn(RelatedGUIDFieldInAssignment), p_PrimaryField, DeleteRule, "", UpdateRule)
    End Sub
    ''' <summary>
    ''' Works in the reverse direction: p_FieldToRelate in p_TableToRelate references Assignment's
    ''' GUID column.
    ''' </summary>
    Friend Shared Sub RelateToAssignmentGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, _
                                             ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim objData As New Assignment
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objData.TableName, p_FieldToRelate, objData.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
    ''' <summary>
    ''' Points relationships at Assignment's GUID column and passes an empty field-name array,
    ''' whereas CellPhoneType lists its type name there.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim objClass As New Assignment
        Return (New DBField.SchemaRelationship(objClass, Fields.GUID.ToString(), New String() {}))
    End Function
#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Identifies Directory Main, Directory Extension for the selected Subscriber, " &
        "Circuit, Segment, Set, Any Other Device."
        End Get
    End Property

    ''' <summary>
    ''' Reports a single change, which records the SetDeviceGUID column as deleted.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim toReturn As New List(Of Utility.ChangeSchemaItem)

        toReturn.Add(Utility.ChangeSchemaItem.DeletedField(
                    "SetDeviceGUID",
                    New DateTime(2011, 3, 25)))
        Return toReturn

    End Function
End Class
End Namespace
