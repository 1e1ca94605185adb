' Defines the schema for office hunt group members. Each row links a hunt group to a directory
' line number and a forwarding number, and records a position. It follows the same pattern as the
' other schema classes: DBFields builds the field list lazily, and Fn maps enum members to
' permanent column names for the constraint and foreign-key methods. Both number columns are GUIDs
' that point at directory lines.
Imports Unique.Utilities
Imports Unique.Utilities.Utility

Namespace Schema
  Partial Public Class OfficeHuntGroupMember
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition

#Region "Table Definition"

    ''' <summary>
    ''' Member names double as field names and as DBFields lookup keys, so they must stay in step
    ''' with GetFields.
    ''' </summary>
    Public Enum Fields
      GUID

      [OfficeHuntGroupGUID]
      [Number]
      [Forward_Number]
      [Position]
    End Enum

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim myMetaInfo As New Meta.DBSchema.MetaSchemaProperties
      myMetaInfo.ActionClass.Add("Switch")
      Return myMetaInfo
    End Function

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

      ' Required link to the owning office hunt group.
      m_DbFields.Add(New DBField(TableName, Fields.[OfficeHuntGroupGUID].ToString, True, GetType(Guid), , , OfficeHuntGroup.GUIDRelationship, , , "Identifies the Office Hunt Group."))

      ' AddItem returns the added field so its client dropdown style can be set. Passing the field
      ' name to GUIDRelationship gives Number and Forward_Number separate relationships, even
      ' though both point at the same view.
      Dim myField As DBField = m_DbFields.AddItem(New DBField(TableName, Fields.Number.ToString, True, GetType(Guid), , , View.PrimaryDirectoryLineNumber.GUIDRelationship(Fields.Number.ToString), , , "Identifies the Telephone Number for the selected Hunt Group Member."))
      myField.UseSimpleDropdownInClient = True

      myField = m_DbFields.AddItem(New DBField(TableName, Fields.Forward_Number.ToString, True, GetType(Guid), , , View.PrimaryDirectoryLineNumber.GUIDRelationship(Fields.Forward_Number.ToString), , , "Identifies the Forwarding Telephone Number for the selected Hunt Group Member."))
      myField.UseSimpleDropdownInClient = True

      ' Required integer. No constraint defined here restricts position values within a group.
      m_DbFields.AddItem(New DBField(TableName, Fields.Position.ToString, True, GetType(Integer), , , , , , "Provides information regarding the Position of the selected Office Hunt Group Member."))

      Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
      ' The same number cannot appear twice in one hunt group. Forward_Number has no such
      ' constraint.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.[OfficeHuntGroupGUID]), Fn(Fields.[Number]))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      OfficeHuntGroup.RelateToOfficeHuntGroupGuid(dsNew, TableName, Fn(Fields.[OfficeHuntGroupGUID]))
      ' Number and Forward_Number both get foreign keys to the directory line GUID.
      DirectoryLine.RelateToDirectoryMainGuid(dsNew, TableName, Fn(Fields.[Number]))
      DirectoryLine.RelateToDirectoryMainGuid(dsNew, TableName, Fn(Fields.[Forward_Number]))
    End Sub
    ''' <summary>
    ''' No indexes are created for this table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
#End Region

#Region "Field Definitions"

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Returns PermName, or "&lt;TableName&gt;.&lt;PermName&gt;" when IncludeTableInName is True.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim kFieldName As String = Me.DBFields(WhichField.ToString).PermName

        If IncludeTableInName Then
          kFieldName = TableName & "." & kFieldName
        End If

        Return kFieldName
      End Get
    End Property

    ''' <summary>
    ''' Concatenates with no spacing or quoting added, so the caller supplies both.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
      Get
        Return "Identifies the Office Hunt Group, the Telephone Number, and the Forwarding Telephone Number. Also provides a Description."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

#End Region

  End Class
End Namespace
