' Defines the database schema for intercom groups that belong to a switch: the field list, table
' constraints, the foreign key to the switch table, an index, and helpers that turn field enum
' members into permanent column names. Field definitions are built once, on first access to
' DBFields. Fn, DBFieldItem and every constraint method read them through that property. Other
' schema classes link to this table through RelateToIntercomGroupGuid and GUIDRelationship, which
' both key on this table's GUID column. GetChanges reports one schema change item for a SiteGUID
' field.
Imports Unique.Utilities
Imports Unique.Utilities.Utility

Namespace Schema
  Partial Public Class IntercomGroup
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema
#Region "Table Definition"
    ''' <summary>
    ''' Each member's ToString is used both as the field name in GetFields and as the lookup key in
    ''' DBFields, so renaming a member changes the column name and every lookup at once.
    ''' </summary>
    Public Enum Fields
      GUID
      Intercom_Name
      Description
      SwitchGUID
      IntercomGroupID
    End Enum

    ''' <summary>
    ''' Tags the table with the "Switch" action class.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim myMetaInfo As New Meta.DBSchema.MetaSchemaProperties
      myMetaInfo.ActionClass.Add("Switch")
      Return myMetaInfo
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Assigns the shared m_DbFields field as well as returning it, so calling it again replaces
    ''' any collection already built.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
      ' The relationship ties SwitchGUID to the switch list view's GUID. The last argument is the
      ' user-facing field description.
      m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , View.SwitchListBySite.GUIDRelationship, , , "Identifies the Switch."))
      m_DbFields.Add(New DBField(TableName, Fields.Intercom_Name.ToString, True, GetType(String), 50, , , , , "Provides the Group Name for the selected Intercom Group."))
      m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "Provides a Description for the selected Intercom Group."))
      ' Optional column holding at most 50 characters.
      m_DbFields.Add(New DBField(TableName, Fields.IntercomGroupID.ToString, False, GetType(String), 50, , , , , "Group ID of the intercom group in the switch (018 switch sync builds the intercom string from it)."))
      Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Lazily built on first read; later reads return the same collection instance.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property


    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
      ' Composite unique constraint: an intercom name may repeat across switches but not within
      ' one switch.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.[SwitchGUID]), Fn(Fields.Intercom_Name))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' The child column is passed through Fn so the key uses the permanent column name, not the
      ' enum name.
      Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.[SwitchGUID]))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' Non-unique index because a switch normally has many intercom groups.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.[SwitchGUID]))
    End Sub

#End Region

#Region "Field Definitions"

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Resolves through PermName, which may differ from the enum name. With IncludeTableInName the
    ''' result is "&lt;TableName&gt;.&lt;PermName&gt;".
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

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      Return Fn(WhichField, True) & [Operator] & Value
    End Function

    ''' <summary>
    ''' A temporary instance supplies this table's name and GUID column. Delete and update rules
    ''' default to None.
    ''' </summary>
    Friend Shared Sub RelateToIntercomGroupGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_IntercomGroupGUIDFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal updateRule As System.Data.Rule = System.Data.Rule.None)
      Dim objCtrl As New IntercomGroup
      ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objCtrl.TableName, p_IntercomGroupGUIDFieldToRelate, objCtrl.Fn(Fields.GUID), deleteRule, "", updateRule)
    End Sub

    ''' <summary>
    ''' Keys on GUID and shows Intercom_Name and Description. Under VB string comparison, Nothing
    ''' equals String.Empty, so both Nothing and "" fall back to the label "Intercom Name".
    ''' </summary>
    Public Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
      Dim objCtrl As New IntercomGroup
      Dim relship As New Utilities.DBField.SchemaRelationship(objCtrl, Fields.GUID.ToString, Fields.Intercom_Name.ToString, Fields.Description.ToString)
      If p_customFieldName <> String.Empty Then
        relship.CustomTranslatedFieldName = p_customFieldName
      Else
        relship.CustomTranslatedFieldName = "Intercom Name"
      End If
      Return relship
    End Function
    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return "Identifies the Switch.  Provides the Group Nameand Description for the selected Intercom Group."
      End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns a single change item naming the SiteGUID field.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
      Dim changes As New List(Of Utility.ChangeSchemaItem)
      changes.Add(New Utility.ChangeSchemaItem("SiteGUID", #8/22/2009#))
      Return changes
    End Function

  End Class
End Namespace
