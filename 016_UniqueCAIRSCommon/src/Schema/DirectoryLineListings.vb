' Describes the listings held under a directory line. Each row links by DirectoryLineGUID to its
' line and optionally to a subscriber and a set. The columns are built once, on the first read of
' DBFields. Fn and DBFieldItem resolve every column through that collection by enum member name.
' The constraint, foreign key and index builders take their table from the passed DataSet by
' TableName, so that table must already exist there. Unlike the alternate-name schema, this one
' lists no fields as needed by sync.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.DBField
Imports System.Data

Namespace Schema
Public Class DirectoryLineListings
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

    ''' <summary>
    ''' Registers only the action class. No sync fields are added here.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim result As New MetaSchemaProperties
        With result
            .ActionClass.Add("DirectoryLine")
        End With
        Return result
    End Function

    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' SubscriberGUID carries a relationship from SubscriberMain.GUIDRelationship.
    ''' DirectoryLineGUID carries none here; it is tied to its parent only in
    ''' CreateForeignKeyConstraints.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewID))
        m_DbFields.Add(New DBField(TableName, Fields.DirectoryLineGUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, False, GetType(Guid), p_schemaRelationship:=SubscriberMain.GUIDRelationship(Nothing)))
        m_DbFields.Add(New DBField(TableName, Fields.Job_Description.ToString, False, GetType(System.String), 150))
        ' Published is a Byte with DbFieldDefault.Assign. It passes
        ' DirectoryLine.PublishStatusDropDown() as the final constructor argument, so its values
        ' come from that shared definition.
        m_DbFields.Add(New DBField(TableName, Fields.Published.ToString, True, GetType(Byte), 0, DbFieldDefault.Assign, Nothing, Nothing, Nothing, Nothing, False, DirectoryLine.PublishStatusDropDown()))
        m_DbFields.Add(New DBField(TableName, Fields.Room.ToString, False, GetType(System.String), 25))

        ' Named by the client's FrmDirectoryLineListings (the set a listing belongs to); nullable, session-8 ruling.
        m_DbFields.Add(New DBField(TableName, Fields.Set_Main_Guid.ToString, False, GetType(Guid), p_fieldDescription:="The Set Main Guid of the directory line listing (named by the client's set management)."))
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
    ''' Only GUID is made unique, placed in the "Sets" file group. Nothing stops a line from holding
    ''' duplicate listings.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim args As New ADOMod.BuildConstraintArgs
        With args
            .Table = dsNew.Tables(Me.TableName)
            .SetFieldsToIndex(Fn(Fields.GUID))
            .FileGroup = "Sets"
        End With
        ADOMod.CreateUNIQUEConstraint(args)

    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The directory line key is related through DirectoryLine.RelateToDirectoryMainGuid,
        ' passing Rule.Cascade then Rule.None.
        DirectoryLine.RelateToDirectoryMainGuid(dsNew, TableName, Fn(Fields.DirectoryLineGUID), Rule.Cascade, Rule.None)
        ' Rule.SetNull clears SubscriberGUID rather than removing the listing. SubscriberGUID is
        ' declared with False in the third argument, just like the nullable Set_Main_Guid.
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.SetNull, Rule.None)

    End Sub


    ''' <summary>
    ''' This index on DirectoryLineGUID backs lookups of all listings for one line. Set_Main_Guid
    ''' gets no index or key.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        Dim tbl As DataTable = dsNew.Tables(TableName)
        ADOMod.CreateIndexNonUnique(tbl, Fn(Fields.DirectoryLineGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName, prefixed with TableName and a dot when IncludeTableInName is
    ''' True. Reading it triggers the lazy field build.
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
    Enum Fields
        GUID
        DirectoryLineGUID
        SubscriberGUID
        Job_Description
        Published
        Room
        ' Named by the client's FrmDirectoryLineListings (the set a listing belongs to); nullable, session-8 ruling.
        Set_Main_Guid
    End Enum
    ''' <summary>
    ''' Concatenates the qualified column, the operator and the value with no spacing or quoting
    ''' added, so callers must include any spaces themselves.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public ReadOnly Property Description() As String
        Get
            Return "Contains the directory listings for directory lines"
        End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
