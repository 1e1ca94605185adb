' Defines the CESRepairQueue table: a GUID, a byte RepairType whose dropdown lists the members of
' the DTO RepairType enum, and a Boolean ActionsBeforeRepair flag. DBFields builds the field
' collection on first use and caches it. DBFieldItem, Fn and SQLJoin all resolve column names
' through that cached collection. CreateTableConstraints makes GUID and RepairType each unique, so
' the queue holds at most one row per repair type.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class CESRepairQueue : Implements IClsDatabaseSchema, IClsDataDefinition

  ''' <summary>
  ''' Lists the action classes tied to this table; both Users and SystemSettings are added, in that
  ''' order.
  ''' </summary>
  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim retVal As New MetaSchemaProperties
    retVal.ActionClass.Add("Users")
    retVal.ActionClass.Add("SystemSettings")

    Return retVal

  End Function

#Region " Table Name "
  ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property
#End Region

#Region " Public Enums and Constants "
#End Region

#Region " Fields Enum "
  Enum Fields
    GUID
    RepairType
    ActionsBeforeRepair ' actions needed
  End Enum

  Private m_DbFields As DBFieldCollection
#End Region

#Region " Table Creation "
  ''' <summary>
  ''' Stores the new collection in m_DbFields as well as returning it, so DBFields builds it once
  ''' per instance and later reads reuse it.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

    ' Defaults to zero, so a row added without a RepairType takes the value 0.
    Dim RepairTypeFld As New DBField(TableName, Fields.RepairType.ToString, True, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.Numeric_zero, p_fieldDescription:="Provides the Repair for CES to run")

    ' The dropdown is driven by the DTO enum type, so the choices follow that enum's members.
    RepairTypeFld.DropdownManager = New DBField.DropdownManagerClass(GetType(Global.Unique.DTO.Table.CESRepairQueue.RepairType))
    m_DbFields.Add(RepairTypeFld)

    m_DbFields.Add(New DBField(TableName, Fields.ActionsBeforeRepair.ToString, True, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.Checked_unchecked, p_fieldDescription:="Any action needed to be run before repair."))
    Return m_DbFields

  End Function


  ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ' Both calls look up dsNew by TableName, so the table must already be in the DataSet. The
    ' second constraint rejects two rows with the same RepairType.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.RepairType)})
  End Sub
  Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

  End Sub


  Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
  End Sub

  Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString())
    End Get
  End Property
  ''' <summary>
  ''' Uses the field's PermName, which builds DBFields on first call. With IncludeTableInName the
  ''' result becomes TableName.PermName.
  ''' </summary>
  ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Dim retVal As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName Then retVal = TableName & "." & retVal
      Return retVal
    End Get
  End Property

  Function SQLJoin(ByVal WhichField As Fields, [Operator] As String, ByVal Value As String) As String
    Return Fn(WhichField, True) & [Operator] & Value
  End Function

#End Region

#Region " Data Definition "
  ReadOnly Property VisibleToUser As Boolean
    Get
      Return True
    End Get
  End Property
  ReadOnly Property Description As String
    Get
      Return ""
    End Get
  End Property

#End Region

End Class
End Namespace
