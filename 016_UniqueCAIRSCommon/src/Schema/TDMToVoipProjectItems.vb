' Describes the per-number item table of a TDM to VoIP project: one row links a project to a
' SetMain set and holds the item's selection flag, target VoIP number, conversion status and copy,
' move and delete options. Columns are built on the first DBFields read and cached in m_DbFields.
' DBFieldItem, Fn and SQLJoin all resolve names through that cache. CreateTableConstraints and
' CreateForeignKeyConstraints expect dsNew to already hold this table, and the foreign-key step
' also needs the project main table and SetMain table present.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class TDMToVoipProjectItems
  Implements IClsDatabaseSchema, IClsDataDefinition


  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    ' A new properties object is built on every call, tagged with the action class "Switch".
    GetMetaProperties = New MetaSchemaProperties
    GetMetaProperties.ActionClass.Add("Switch")
  End Function

  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      TableName = TblName
    End Get
  End Property
  ''' <summary>
  ''' Assigns m_DbFields as well as returning it, so the caller in DBFields stores this same
  ''' collection. Each column name is the enum member's ToString, e.g. Fields.VoIP_Number gives
  ''' "VoIP_Number", which is the key DBFieldItem later looks up.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
    m_DbFields.Add(New DBField(TableName, Fields.ProjectGuid.ToString, True, GetType(System.Guid)))
    m_DbFields.Add(New DBField(TableName, Fields.SetMainGuid.ToString, True, GetType(System.Guid)))
    ' Defaults to constant 0, so a new item starts unselected and actions skip it until it is
    ' selected.
    m_DbFields.Add(New DBField(TableName, Fields.Selected.ToString, True, GetType(System.Boolean),, Unique.Utilities.DbFieldDefault.Constant0, Nothing, Nothing,, "Indicates item is selected or not.  Actions are applied to selected project items."))
    m_DbFields.Add(New DBField(TableName, Fields.VoIP_Number.ToString, True, GetType(System.String), 250,, Nothing, Nothing,, "The new VoIP number.  This may/may not be the same as the TDM number."))
    ' Stored as a Byte to match ConversionProcessingState's underlying type; the 0 default equals
    ' Not_Converted.
    Dim conversionStatusField As New DBField(TableName, Fields.Conversion_Status.ToString, True, GetType(System.Byte),, Unique.Utilities.DbFieldDefault.Constant0)
    ' The dropdown is built from the enum, so the stored byte is offered as one of the four named
    ' states.
    conversionStatusField.DropdownManager = New DBField.DropdownManagerClass(GetType(ConversionProcessingState))
    m_DbFields.Add(conversionStatusField)
    m_DbFields.Add(New DBField(TableName, Fields.Convert_To_Existing_VoIP_Number.ToString, True, GetType(System.Boolean),,,,,, "Determines whether number is being converted to an existing VoIP set in Cairs or not."))
    m_DbFields.Add(New DBField(TableName, Fields.Copy_Facilities.ToString, True, GetType(System.Boolean),,,,,, "Copies existing Facility information from TDM to VoIP record."))
    m_DbFields.Add(New DBField(TableName, Fields.Copy_Accounting.ToString, True, GetType(System.Boolean),,,,,, "Copies existing Accounting information from TDM to VoIP record."))
    m_DbFields.Add(New DBField(TableName, Fields.Move_Equipment.ToString, True, GetType(System.Boolean),,,,,, "Moves equipment inforamtion from TDM to VoIP record."))
    m_DbFields.Add(New DBField(TableName, Fields.Delete_TDM_Record.ToString, True, GetType(System.Boolean),,,,,, "Determines whether or not the TDM record is deleted after conversion is finished."))
    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      ' Built once on first access; later reads return the cached collection.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
    ' Because SetMainGuid is unique across the whole table, a set can belong to only one item row,
    ' even across different projects.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SetMainGuid)})
  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    TDMToVoipProjectMain.RelateToProjectGUID(dsNew, TableName, Fn(Fields.ProjectGuid))
    ' Rule.None for delete and update means changes to a SetMain row are not carried to the item
    ' rows that reference it.
    SetMain.RelateToSetMainGuid(dsNew, TableName, Fn(Fields.SetMainGuid), Rule.None, Rule.None)
  End Sub

  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

  End Sub


  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
    Get
      ' Looks up the column by the enum member's name, the same string GetFields used when adding
      ' it.
      Return DBFields(WhichField.ToString)
    End Get
  End Property


  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' With IncludeTableInName, e.g. a PermName of "ProjectGuid" becomes TblName &
      ' ".ProjectGuid". Otherwise the bare PermName is returned.
      Dim RetValue As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName = True Then RetValue = TableName & "." & RetValue
      Return RetValue
    End Get
  End Property


  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' No spaces are added, so the caller supplies them in Operator. E.g. (Fields.Selected, " = ",
    ' "1") yields "<table>.<Selected PermName> = 1".
    Return Me.Fn(WhichField, True) & [Operator] & Value
  End Function

  Public ReadOnly Property Description() As String
    Get
      Return "Table for storing TDM to VoIP items for projects"
    End Get
  End Property

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

  Friend Shared Sub RelateToProjectItemsGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, _
                                             ByVal p_ProjItemsGUIDFieldToRelate As String, _
                                             Optional deleteRule As Rule = Rule.None, Optional updateRule As Rule = Rule.None)

    ' A temporary instance supplies this table's name and its GUID column name as the parent side
    ' of the foreign key. The delete and update rules default to Rule.None.
    Dim t As New TDMToVoipProjectItems
    ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, t.TableName, p_ProjItemsGUIDFieldToRelate, t.Fn(Fields.GUID, False), deleteRule, "", updateRule)
  End Sub
    Public Enum Fields
        GUID
        ProjectGuid
        SetMainGuid
        Selected
        VoIP_Number
        Conversion_Status
        Convert_To_Existing_VoIP_Number
        Copy_Facilities
        Copy_Accounting
        Move_Equipment
        Delete_TDM_Record
        Select_Item
    End Enum

    ''' <summary>
    ''' The Conversion_Status codes: 0 (the column default) for an item not converted yet, then the
    ''' codes the TDM to VoIP loader stores: 1 converted, 2 error preventing conversion, 3 converted
    ''' with warnings.
    ''' </summary>
    Public Enum ConversionProcessingState As Byte
        Not_Converted = 0
        Converted = 1
        Error_Preventing_Conversion = 2
        Converted_with_Warnings = 3
    End Enum
End Class
End Namespace
