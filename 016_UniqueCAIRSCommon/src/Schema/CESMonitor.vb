' Defines the CESMonitor table for the schema layer: its columns, unique constraints, table
' metadata and the column changes made to older copies of the table. The column list is built on
' the first read of DBFields and cached in m_DbFields. The indexer, Fn and SQLJoin all resolve a
' Fields member through that cached collection. CreateTableConstraints expects a DataSet that
' already holds a table named TblName, and GetChanges supplies the rename and removal history for
' that table.
Imports Unique.CAIRS.APIBase
Imports Unique.Cairs.Utility
Imports Unique.Cairs.Common.Schema
Imports Unique.CoreBase
Imports Unique.CoreBase.Common
Imports Unique.CUtil
Imports Unique.Utilities

Namespace Schema
Public Class CESMonitor
    Implements IClsDatabaseSchema
  Implements IClsDataDefinition
  Implements IClsChangedSchema

  Public Enum Fields
    GUID
    Last_Check_In_Date
    Check_In_Reset_Date
    Computer_Name
    CES_Version
    Additional_Information
  End Enum

  Public Const TblName As String = "CESMonitor"
  Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property

  Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    ' Both action class entries are other tables; the second is read from
    ' ServiceManagerConfiguration.TblName, so it follows that constant if it changes.
    Dim ret As New Unique.Meta.DBSchema.MetaSchemaProperties
    'Provide properties / settings for this table.
    ret.ActionClass.Add("ServiceExceptionLog")
    ret.ActionClass.Add(Unique.CAIRS.Common.Schema.ServiceManagerConfiguration.TblName)
    Return ret
  End Function

  Private m_DbFields As Utilities.DBFieldCollection
  Private Function GetFields() As Utilities.DBFieldCollection
    ' Each call starts a fresh collection and also stores it in m_DbFields. DBFields only calls
    ' this when the cache is empty, so the list is normally built once per instance.
    m_DbFields = New Utilities.DBFieldCollection
    'Update Utilities.CADataUtilities.ReplaceGUIDWithColumn if names change
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Last_Check_In_Date.ToString, False, GetType(DateTime)))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Computer_Name.ToString, True, GetType(String), 255, , , , , "The name of the computer that CES is running from."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.CES_Version.ToString, False, GetType(String), 255, , , , , "The version number of the schema code for CES.  This should match the actual version number."))
    m_DbFields.Add(New Utilities.DBField(TableName, Fields.Additional_Information.ToString, False, GetType(String), 0, , , , , "Additional information that CES may provide that might be useful."))
    Return m_DbFields
  End Function

  Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      ' Lazy build on first access; every later read returns the same collection instance, so any
      ' changes made to it persist for this object.
      If m_DbFields Is Nothing Then
        m_DbFields = GetFields()
      End If
      Return m_DbFields
    End Get
  End Property

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ' The DataSet must already contain a table named TblName, because both constraints are added
    ' to that table by name.
    Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    ' Computer_Name is made unique as well, so two rows cannot carry the same computer name.
    Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Computer_Name))
  End Sub

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
  End Sub

  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
  End Sub

  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
    Get
      ' The field is looked up by the enum member's text, e.g. Fields.GUID looks up "GUID".
      Return Me.DBFields(WhichField.ToString)
    End Get
  End Property
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' The column name comes from the field's PermName in the collection, not from the enum text
      ' directly.
      Dim str As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName Then str = Me.TableName & "." & str
      Return str
    End Get
  End Property

  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' The parts are joined with no added spaces and Value is inserted as given, so
    ' SQLJoin(Fields.GUID, "=", "@id") yields the qualified GUID column name immediately followed
    ' by "=@id".
    Return Fn(WhichField, True) & [Operator] & Value
  End Function

#Region "Description of Table"
  Public ReadOnly Property Description() As String
    Get
      Return "Update this table every minute with time from CES"
    End Get
  End Property

  Public ReadOnly Property VisibleToUser As Boolean
    Get
      Return True
    End Get
  End Property
#End Region

  Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
    Dim res As New List(Of Utility.ChangeSchemaItem)
    ' Older tables had this column as CES_Last_Runtime; the change item maps it to the current
    ' Last_Check_In_Date name.
    res.Add(Utility.ChangeSchemaItem.RenamedField("CES_Last_Runtime", Fields.Last_Check_In_Date.ToString, New Date(2013, 6, 17)))
    ' Check_In_Reset_Date is reported as removed. GetFields defines no column for it, although the
    ' Fields enum still lists it.
    res.Add(Utility.ChangeSchemaItem.DeletedField("Check_In_Reset_Date", New Date(2013, 6, 17)))
    Return res
  End Function
End Class
End Namespace
