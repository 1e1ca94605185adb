' Defines a HiPath hunt-group-member sync staging table. It starts with shared sync bookkeeping
' columns, then adds two columns for every field of SwitchHuntGroupMemberHiPath: one as read from
' the switch and one with a "_CAIRS" suffix. The mirrored columns are all optional and carry over
' the source field's type, length, relationship and dropdown settings. GetChanges records the
' rename of the old mirrored GUID column pair so existing tables follow the naming GetFields
' produces. Fn and the indexer accept only the shared enum, so mirrored columns are reached by
' string name through DBFields.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.Utility
Imports Unique.Meta
Imports System.Data.DataColumn
Imports Unique.CAIRS.Common.SwitchSyncProject
Namespace Schema
  Partial Public Class SwitchHuntGroupMemberDataSyncHiPath
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition
    Implements IClsChangedSchema
#Region "Table Definition"


    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim myMetaInfo As New MetaSchemaProperties
      myMetaInfo.ActionClass.Add("Switch")
      Return myMetaInfo
    End Function

#Region "change schema"
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim changes As New List(Of Utility.ChangeSchemaItem)
      Dim hunt As New SwitchHuntGroupMemberHiPath
      Dim fieldChange = Utility.ChangeSchemaItem.RenamedField("Switch_HuntGroupMemberGUID", hunt.TableName & "GUID", #11/2/2010#)
      changes.Add(fieldChange)
      changes.Add(Utility.ChangeSchemaItem.RenamedField(fieldChange.OldFieldName & "_CAIRS", fieldChange.NewFieldName & "_CAIRS", #11/2/2010#))
      Return changes
    End Function
#End Region

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
      m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.SyncProjectGUID.ToString, True, GetType(Guid)))
      ' Processing_State defaults to the new-record job state. Both state columns are bytes whose
      ' dropdown lists come from the sync enums.
      m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Processing_State.ToString, True, GetType(Byte), , DbFieldDefault.NewRecordJobState, , , , , , New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SyncRecordProcessingState))))
      m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Record_State.ToString, True, GetType(Byte), , , , , , , , New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState))))
      m_DbFields.Add(New DBField(TableName, SwitchSyncCommonFields.Status.ToString, False, GetType(String)))

      Dim hunt As New SwitchHuntGroupMemberHiPath
      ' For a source field named "Number", this adds "Number" and "Number_CAIRS".
      For Each cmn As Unique.Utilities.DBField In hunt.DBFields
        Dim fn As String = cmn.NameInView
        ' Renames the source GUID so it does not collide with this table's own GUID column added
        ' above.
        If fn = "GUID" Then fn = hunt.TableName & "GUID"
        ' Passes False for the required flag on every copy, whatever the source field requires.
        m_DbFields.Add(New DBField(TableName, fn, False, cmn.DataType, cmn.MaxLength, , cmn.Relationship, , , cmn.FieldDescription, , cmn.DropdownManager, cmn.CustomDropDown, cmn.SchemaRelateFilter))
        m_DbFields.Add(New DBField(TableName, fn & "_CAIRS", False, cmn.DataType, cmn.MaxLength, , cmn.Relationship, , , cmn.FieldDescription, , cmn.DropdownManager, cmn.CustomDropDown, cmn.SchemaRelateFilter))
      Next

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
      ' Only the row GUID is unique. The enum name is passed directly instead of going through Fn.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), SwitchSyncCommonFields.GUID.ToString)
    End Sub
    ''' <summary>
    ''' No foreign keys are created. The copied relationships exist only as field metadata.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' Supports filtering staging rows by sync project.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(SwitchSyncCommonFields.SyncProjectGUID))
    End Sub
#End Region

#Region "Field Definitions"

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSyncCommonFields) As Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property
    ''' <summary>
    ''' Accepts only the shared sync fields. Mirrored columns have no enum member.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As SwitchSyncCommonFields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim kFieldName As String = Me.DBFields(WhichField.ToString).PermName

        If IncludeTableInName Then
          kFieldName = TableName & "." & kFieldName
        End If

        Return kFieldName
      End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As SwitchSyncCommonFields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public ReadOnly Property Description() As String
      Get
        Return "Enter table description"
      End Get
    End Property

    ''' <summary>
    ''' Returns False, unlike the other schema classes here, which return True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return False
      End Get
    End Property
#End Region

  End Class

End Namespace
