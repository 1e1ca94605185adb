' Defines the schema of a table that stores each user's ordering of the fields on a display, one
' row per user, display and standard field name, with an integer position. DBFields builds the
' column list on first read. The constraint, relation and index builders get column names through
' Fn, so every schema name comes from the Fields enum. The three Create methods look the table up
' in the given DataSet by TableName, so the DataSet must already hold that table when they run.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports System.Data
Imports Unique.CUtil

Namespace Schema
  Public Class CoreDisplayFieldPositionUser
    Inherits BaseSecurityTable
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "Table Properties"

    ''' <summary>
    ''' Builds a new properties object on every call and tags it with the "Users" action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim props As New MetaSchemaProperties
      props.ActionClass.Add("Users")
      Return props
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

#End Region

#Region "Build Columns"
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' Each column name is the enum member's name, so renaming a Fields member renames the column
      ' and changes what DBFieldItem and Fn return.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
      m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Relates to the user that this display was customized for.", , , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.DisplayGUID.ToString, True, GetType(Guid), , DbFieldDefault.NoDefault, , , , "Relates to the display key for this display.", , , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.Standard_Field_Name.ToString, True, GetType(String), 256, DbFieldDefault.NoDefault, , , , "The standard caption for the field being customized.", , , , , Nothing))
      m_DbFields.Add(New DBField(TableName, Fields.Display_Position.ToString, True, GetType(Integer), , DbFieldDefault.NoDefault, , , , "Determines the position of the field on the screen for this user.", , , , , Nothing))

      Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        ' The first read fills m_DbFields through GetFields, which also assigns the field itself.
        ' Later reads reuse the same collection.
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property

#End Region

#Region "Constraints and Indexes"
    ''' <summary>
    ''' The composite constraint allows one row per user, display and field name, so each field has
    ''' at most one position per user and display. GUID is also kept unique on its own.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      'Unique Indexes

      CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.UserGUID), Fn(Fields.DisplayGUID), Fn(Fields.Standard_Field_Name))
      CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Only DisplayGUID is related here, to the display key table, with Rule.None passed for both
      ' rules.
      CoreDisplayKey.RelateToGUID(dsNew, TableName, Fn(CoreDisplayFieldPositionUser.Fields.DisplayGUID), Rule.None, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      Dim args As New Utilities.ADOMod.BuildIndexArgs
      With args
        .Table = dsNew.Tables(TableName)
        ' Keying on user, then display, then position keeps one user's fields for a display
        ' together and in position order. For example, user U on display D reads positions 1, 2, 3
        ' in sequence.
        .SetFieldsToIndex(Fn(CoreDisplayFieldPositionUser.Fields.UserGUID), Fn(CoreDisplayFieldPositionUser.Fields.DisplayGUID), Fn(CoreDisplayFieldPositionUser.Fields.Display_Position))
        .SetAdditionalIncludeFieldsInIndex(Fn(CoreDisplayFieldPositionUser.Fields.Standard_Field_Name), Fn(CoreDisplayFieldPositionUser.Fields.GUID))
      End With
      ' The index is non-unique because its key includes Display_Position, which no unique
      ' constraint covers.
      CreateIndexNonUnique(args)


    End Sub
#End Region

#Region "Column Properties"

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields.Item(WhichField.ToString)
      End Get
    End Property

    'Returns the full path of the field enumeration.
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim FieldName As String = WhichField.ToString
        ' Fn(Fields.UserGUID) gives "UserGUID". With IncludeTableInName True it gives TableName
        ' followed by ".UserGUID".
        If IncludeTableInName = True Then
          FieldName = TableName & "." & FieldName
        End If
        Return FieldName

      End Get
    End Property

#End Region

#Region "Enums"


    Enum Fields
      GUID
      UserGUID
      DisplayGUID
      Standard_Field_Name
      Display_Position
    End Enum


#End Region

#Region "Description"
    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of display field positioning at the user level.  This allows individual users to rearrange the order in which fields appear."
      End Get
    End Property
#End Region

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return False
      End Get
    End Property

  End Class
End Namespace
