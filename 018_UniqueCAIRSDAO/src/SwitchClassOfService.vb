' Data-access classes for switch class-of-service, switch connection and switch feature code
' tables. Most classes inherit DAOBase and pass it a DAOBaseHelper built by a shared Settings
' function; one implements IDAOHandler directly. A request arrives as a ModelState whose ActionKey
' picks the work. Keys the base class does not know are routed through ManageCustomActionKey, and
' the results go back into the model state's HashTable under "DataSet". The constructors that take
' a transaction bind the DAO to the caller's connection and transaction. Shared helpers build
' parameterized SELECTs against SwitchFeatureCode keyed by feature GUID, switch type and category.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Utilities.DBField
Imports Unique.CoreBase
Imports System.Text.RegularExpressions

''' <summary>
''' All behaviour comes from the settings passed to the base. Rows are sorted by Class_Of_Service
''' and tied to a parent switch through SwitchGUID.
''' </summary>
Public Class SwitchClassOfService
  Inherits DAOBase

#Region "Constructors"

  Public Sub New()
    MyBase.New(Settings())
  End Sub

#End Region

#Region "Settings"

  ''' <summary>
  ''' Settings is Shared because its result is the argument to MyBase.New, and VB does not allow an
  ''' instance member to be called before the base constructor has run.
  ''' </summary>
  Private Shared Function Settings() As DAOBaseHelper
    Dim m_settings As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchClassOfService, "Switch Class of Service")
    With m_settings
      .PrimarySortField = Unique.CAIRS.Common.Schema.SwitchClassOfService.Fields.Class_Of_Service.ToString
      .ParentGuidFieldName = Unique.CAIRS.Common.Schema.SwitchClassOfService.Fields.SwitchGUID.ToString
      .SourceSchema = New Unique.CAIRS.Common.Schema.SwitchClassOfService
      .Displays.InsertUpdate = "SwitchClassOfService.InsertUpdate"
      .Displays.List = "SwitchClassOfService.InsertUpdate"
    End With
    Return m_settings
  End Function

#End Region
End Class


''' <summary>
''' Sorts by the same SwitchGUID field it uses as its parent key.
''' </summary>
Public Class SwitchConnection
  Inherits DAOBase

#Region "Constructors"

  Public Sub New()
    MyBase.New(Settings())
  End Sub

#End Region

#Region "Settings"

  Private Shared Function Settings() As DAOBaseHelper
    ' Unlike the other classes, this helper is built from a name and Options.None instead of an
    ' actions object, so the action keys are assigned one by one below.
    Dim m_settings As New DAOBaseHelper("Switch Connection", DAOBaseHelper.Options.None)
    With m_settings
      .PrimarySortField = Unique.CAIRS.Common.Schema.SwitchConnection.Fields.SwitchGUID.ToString
      .ParentGuidFieldName = Unique.CAIRS.Common.Schema.SwitchConnection.Fields.SwitchGUID.ToString
      .SourceSchema = New Unique.CAIRS.Common.Schema.SwitchConnection
      ' These key strings name the statements for select, insert begin, insert, delete, update and
      ' list. Whatever issues the request must send exactly these keys.
      .Actions.SelectKey = "SwitchConnection.SELECT"
      .Actions.InsertBeginKey = "SwitchConnection.INSERT.BEGIN"
      .Actions.InsertKey = "SwitchConnection.INSERT"
      .Actions.DeleteKey = "SwitchConnection.DELETE"
      .Actions.UpdateKey = "SwitchConnection.UPDATE"
      .Actions.ListKey = "SwitchConnection.LIST"
      .Displays.InsertUpdate = "SwitchConnection.InsertUpdate"
      .Displays.List = "SwitchConnection.List"
    End With
    Return m_settings
  End Function

#End Region

End Class


''' <summary>
''' Handles a single action key itself instead of inheriting DAOBase. Any other ActionKey passes
''' through ProcessRequest with no work done and no DataSet stored.
''' </summary>
Public Class SwitchConnectionKeyDefinition
  Implements IDAOHandler

  Private m_UserPrivs As Unique.CAIRS.Common.Privileges

  Public Sub ProcessRequest(p_modelState As Utilities.ModelState, p_privileges As Privileges) Implements IDAOHandler.ProcessRequest
    ' The privileges are stored on each call before dispatch, so they belong to the most recent
    ' request only.
    m_UserPrivs = p_privileges
    Select Case p_modelState.ActionKey
      Case "SwitchConnectionKeyDefinition.LIST"
        Do_List(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Returns every column and row of the table, with no filter or sort. The result is set through
  ''' HashTable.Item, not Add, unlike the other handlers here.
  ''' </summary>
  Private Sub Do_List(ByVal p_modelState As ModelState)
    Dim ret As DataSet
    Dim dao As New DAOHelper
    Dim sc As New Unique.CAIRS.Common.Schema.SwitchConnectionKeyDefinition
    Dim cmd As System.Data.Common.DbCommand

    Dim bldr As New DAOHelper.DAOCommandBuilder(dao)

    'SELECT 
    bldr.AddRawSQLText("SELECT [" & sc.TableName & "].* ")
    'FROM
    bldr.AddRawSQLText(" FROM [" & sc.TableName & "]")

    cmd = bldr.BuildDbCommand(True)

    ret = dao.DB.ExecuteDataSet(cmd)
    p_modelState.HashTable.Item("DataSet") = ret

  End Sub

End Class

''' <summary>
''' Gets the features from the switch feature code table.  
''' The primary table is SwitchFeatureCode which includes the FeatureGuids
''' for a particular switchtype and Category.
''' </summary>
''' <remarks></remarks>
Public Class SwitchFeatureCode
  Inherits DAOBase

#Region "Constructors"
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  ''' <summary>
  ''' The connection comes from the transaction, so every command this DAO runs joins the caller's
  ''' transaction. myTrans must not be Nothing.
  ''' </summary>
  Public Sub New(ByVal myTrans As System.Data.Common.DbTransaction)
    MyBase.New(Settings)
    Connection = myTrans.Connection
    Transaction = myTrans
  End Sub
#End Region

#Region "Settings"
  Private Shared Function Settings() As DAOBaseHelper
    Dim m_settings As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchFeatureCode, "SwitchFeatureCode")

    With m_settings
      .Displays.List = "SwitchFeatureCode.List"
      .Displays.InsertUpdate = "SwitchFeatureCode.InsertUpdate"
    End With

    Return m_settings
  End Function
#End Region

  ''' <summary>
  ''' Only the three feature-code keys below are handled here; any other key goes on to the base
  ''' class.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "SwitchFeatureCode.LIST.GetDataForExport"
        Do_GetDataForExport(p_modelState)
      Case "SwitchFeatureCode.LIST.ListBySoftwareLoad"
        Do_ListBySoftwareLoad(p_modelState)
      Case "SwitchFeatureCode.LIST.GetDbListForCodeField"
        Do_GetDbListForCodeField(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  Protected Overrides Sub DoUpdate(p_modelState As ModelState)
    MyBase.DoUpdate_UpdateData(p_modelState, True)
  End Sub

  ''' <summary>
  ''' The caller must put a ready-built Search.Group under "SearchGroup". The result is stored with
  ''' Add, so the model state must not already hold a "DataSet" key.
  ''' </summary>
  Private Sub Do_ListBySoftwareLoad(ByVal modState As ModelState)
    Dim ds As DataSet
    Dim g As Search.Group

    g = CType(modState.HashTable.Item("SearchGroup"), Search.Group)

    ds = MyBase.DoList_WithSearch(modState, g)
    modState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Turns an export table of software associations into one OR search. Each row's Code_GUID
  ''' becomes "Guid = value", so rows with codes a and b select the feature codes whose Guid is a or
  ''' b.
  ''' </summary>
  Private Sub Do_GetDataForExport(ByVal modState As ModelState)
    Dim dt As DataTable = CType(modState.HashTable.Item("DataTable"), DataTable)
    Dim g As New Search.Group(Search.SearchOperator.[OR])

    For Each dr As DataRow In dt.Rows
      g.AddItemToSearch(New Search.Item(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Guid.ToString, "=", dr.Item(Unique.CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation.Fields.Code_GUID.ToString), DbType.Guid))
    Next

    Dim ds As DataSet = MyBase.DoList_WithSearch(modState, g)
    modState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Follows a chain of schema relationships. Each pass selects one field from one table. If a
  ''' relationship exists for that table and field, the values found become filters on the related
  ''' table's RelatedGUID, and the next pass selects that table's first lookup field. Example: field
  ''' F of table A relates to table B (lookup L, related GUID R). The first pass selects F from A
  ''' and gets g1 and g2. The second pass runs SELECT L FROM B WHERE (R = g1 OR R = g2). The
  ''' returned DataSet is always the last query's result.
  ''' </summary>
  Private Sub Do_GetDbListForCodeField(ByVal p_modelState As ModelState)
    Dim tableName As String = p_modelState.HashTable("Table_Name").ToString
    Dim fieldName As String = p_modelState.HashTable("Field_Name").ToString
    Dim swGuid As Guid
    Dim ds As DataSet = Nothing
    Dim lookupGuids As Object() = Nothing
    Dim filterField As String = String.Empty

    Do
      ' The switch value is cleared on every pass because the next table in the chain may have no
      ' SwitchGUID column.
      swGuid = Guid.Empty
      Dim dao As New DAOHelper
      Dim sr As SchemaRelationship = Unique.CAIRS.Common.Schema.Utility.GetSchemaRelationship(tableName, fieldName)
      Dim dataDef As IClsDataDefinition = Unique.CAIRS.Common.Schema.Utility.GetDataDefinition(tableName)
      ' The switch filter is applied only when the current table defines SwitchGUID and the
      ' request supplied a "SwitchGUID" value.
      If dataDef.DataFields.Contains("SwitchGUID") Then
        If p_modelState.HashTable.Item("SwitchGUID") IsNot Nothing Then
          swGuid = CType(p_modelState.HashTable.Item("SwitchGUID"), Guid)
        End If
      End If

      ' The site argument is always Guid.Empty here, so no site filter is ever added from this
      ' path. On the first pass filterField is empty, so no lookup filter is added either.
      Using cmd As System.Data.Common.DbCommand = Me.GetDbListForCodeFieldCmd(dao, tableName, fieldName, filterField, swGuid, Guid.Empty, lookupGuids)
        ds = dao.DB.ExecuteDataSet(cmd)
      End Using
      ' The loop stops at the end of the chain (no relationship) or when there is nothing to
      ' follow (no rows). The empty result is then what the caller receives.
      If sr Is Nothing OrElse ds.Tables(0).Rows.Count = 0 Then
        Exit Do
      Else
        ' The array is resized to the row count, and the selected column's values become the
        ' lookup values for the next pass.
        ReDim lookupGuids(ds.Tables(0).Rows.Count - 1)
        For i As Integer = 0 To ds.Tables(0).Rows.Count - 1 Step 1
          lookupGuids(i) = ds.Tables(0).Rows(i).Item(fieldName)
        Next
        tableName = sr.RelatedTable
        ' Only the first lookup field of a relationship is followed.
        fieldName = sr.LookupFields(0)
        filterField = sr.RelatedGUID
      End If
    Loop
    p_modelState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Table and field names are joined into the text as given. Values go through AddSQLExpression.
  ''' The lookup group is an OR of filterField equalities wrapped in parentheses.
  ''' </summary>
  Private Function GetDbListForCodeFieldCmd(ByVal dao As DAOHelper, ByVal tableName As String, ByVal fieldName As String, ByVal filterField As String, ByVal switchGuid As Guid, ByVal siteGuid As Guid, ByVal lookupGuids As Object()) As System.Data.Common.DbCommand
    Dim bldr As New DAOHelper.DAOCommandBuilder(dao)
    Dim whereAdded As Boolean
    Dim andAdded As Boolean

    bldr.AddRawSQLText(String.Format("SELECT {0} FROM {1}", fieldName, tableName))
    whereAdded = False

    ' The lookup group needs a non-empty value array and a filter field name. Either one missing
    ' skips it.
    If lookupGuids IsNot Nothing AndAlso lookupGuids.Length > 0 AndAlso filterField <> String.Empty Then
      bldr.AddRawSQLText(" WHERE (")
      whereAdded = True
      For i As Integer = 0 To lookupGuids.Length - 1 Step 1
        bldr.AddSQLExpression(filterField, "=", lookupGuids(i), DbType.Guid)
        If Not i = lookupGuids.Length - 1 Then
          bldr.AddRawSQLText(" OR ")
        End If
      Next
      bldr.AddRawSQLText(")")
    End If

    ' For two lookup values and a switch, the text reads: SELECT F FROM T WHERE (R = g1 OR R = g2)
    ' AND SwitchGUID = s.
    If switchGuid <> Guid.Empty OrElse siteGuid <> Guid.Empty Then
      If Not whereAdded Then
        bldr.AddRawSQLText(" WHERE ")
      End If
    End If

    ' AND joins the lookup group to the switch or site conditions that follow. It is only needed
    ' when both parts are present.
    If lookupGuids IsNot Nothing AndAlso (switchGuid <> Guid.Empty OrElse siteGuid <> Guid.Empty) AndAlso lookupGuids.Length > 0 Then
      bldr.AddRawSQLText(" AND ")
    End If
    ' With both switch and site given, the tail reads "SwitchGUID = s AND SiteGUID = t". With only
    ' a switch it is "SwitchGUID = s".
    andAdded = False
    If switchGuid <> Guid.Empty Then
      bldr.AddSQLExpression("SwitchGUID", "=", switchGuid, DbType.Guid)
      andAdded = True
    End If
    If siteGuid <> Guid.Empty Then
      If andAdded Then
        bldr.AddRawSQLText(" AND ")
      End If
      bldr.AddSQLExpression("SiteGUID", "=", siteGuid, DbType.Guid)
    End If
    Return bldr.BuildDbCommand(True)

  End Function

  ''' <summary>
  ''' Gets the manufacturers feature name for inserting into the database
  ''' </summary>
  ''' <param name="featureGuid">GUID value of the parent record in the feature table.</param>
  ''' <param name="switchType">Type of cable connection template (Din or Hinge)</param>
  ''' <param name="category">Converts the switch types to tinyint and corresponds to ConnectionTypeConstants</param>
  ''' <remarks>Do not use CodeMaster table as other manufacturers such as ITT and Siemens use the same codes for totally different features.</remarks>
  Public Shared Function GetAddFeatureCode(ByVal featureGuid As Guid, ByVal switchType As Integer, ByVal category As Integer) As String
    ' Returns the Add_Feature_Code column of the SwitchFeatureCode row that matches all three
    ' keys, converted to text.
    Dim dao As New DAOHelper
    Dim cmd As System.Data.Common.DbCommand = GetAddFeatureCodeCmd(dao, featureGuid, switchType, category)
    Return dao.DB.ExecuteScalar(cmd).ToString
  End Function

  Private Shared Function GetAddFeatureCodeCmd(ByVal dao As DAOHelper, ByVal featureGuid As Guid, ByVal switchType As Integer, ByVal category As Integer) As System.Data.Common.DbCommand
    ' Only the selected column differs between the add, delete and display lookups; GetFeatureCmd
    ' builds the rest.
    Return GetFeatureCmd(Schema.SwitchFeatureCode.Fields.Add_Feature_Code, dao, featureGuid, switchType, category)
  End Function

  ''' <summary>
  ''' Gets the manufacturers feature name for removing in the database
  ''' </summary>
  ''' <param name="featureGuid">GUID value of the parent record in the feature table.</param>
  ''' <param name="switchType">Type of cable connection template (Din or Hinge)</param>
  ''' <param name="category">Converts the switch types to tinyint and corresponds to ConnectionTypeConstants</param>
  ''' <remarks>Do not use codemaster for remove information as other manufacturers such as ITT and Siemens use the same codes for totally different features.</remarks>
  Public Shared Function GetDeleteFeatureCode(ByVal featureGuid As Guid, ByVal switchType As Integer, ByVal category As Integer) As String
    ' Same lookup as GetAddFeatureCode, reading the Delete_Feature_Code column.
    Dim dao As New DAOHelper
    Dim cmd As System.Data.Common.DbCommand = GetDeleteFeatureCodeCmd(dao, featureGuid, switchType, category)
    Return dao.DB.ExecuteScalar(cmd).ToString
  End Function

  Private Shared Function GetDeleteFeatureCodeCmd(ByVal dao As DAOHelper, ByVal featureGuid As Guid, ByVal switchType As Integer, ByVal category As Integer) As System.Data.Common.DbCommand
    Return GetFeatureCmd(Schema.SwitchFeatureCode.Fields.Delete_Feature_Code, dao, featureGuid, switchType, category)
  End Function

  ''' <summary>
  ''' Builds SELECT column FROM table WHERE Feature_GUID = p1 AND Switch_Type = p2 AND
  ''' Feature_Category = p3, with every key passed as a parameter. Each parameter is named after its
  ''' own field, so the three names do not clash. For example, (g, 3, 1) matches the row with
  ''' feature g, switch type 3 and category 1.
  ''' </summary>
  Private Shared Function GetFeatureCmd(ByVal fieldName As Schema.SwitchFeatureCode.Fields, ByVal dao As DAOHelper, ByVal featureGuid As Guid, ByVal switchType As Integer, ByVal category As Integer) As System.Data.Common.DbCommand
    Dim sc As New Unique.CAIRS.Common.Schema.SwitchFeatureCode
    Dim bldr As New DAOHelper.DAOCommandBuilder(dao)

    bldr.AddRawSQLText("SELECT " & fieldName.ToString & " FROM ")
    bldr.AddRawSQLText(sc.TableName & " WHERE " & sc.Fn(Schema.SwitchFeatureCode.Fields.Feature_GUID) & " = ")
    bldr.AddSQLParameter(sc.Fn(Schema.SwitchFeatureCode.Fields.Feature_GUID), featureGuid, DbType.Guid)
    bldr.AddRawSQLText(" AND " & sc.Fn(Schema.SwitchFeatureCode.Fields.Switch_Type) & " = ")
    bldr.AddSQLParameter(sc.Fn(Schema.SwitchFeatureCode.Fields.Switch_Type), switchType, DbType.Int32)
    bldr.AddRawSQLText(" AND " & sc.Fn(Schema.SwitchFeatureCode.Fields.Feature_Category) & " = ")
    bldr.AddSQLParameter(sc.Fn(Schema.SwitchFeatureCode.Fields.Feature_Category), category, DbType.Int32)

    Return bldr.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Gets the manufacturers feature name for displaying.
  ''' </summary>
  ''' <param name="featureGuid">GUID value of the parent record in the feature table.</param>
  ''' <param name="switchType">Type of cable connection template (Din or Hinge)</param>
  ''' <param name="category">Converts the switch types to tinyint and corresponds to ConnectionTypeConstants</param>
  ''' <remarks>Must use Manufacturer - Feature Code field.  Do not use CodeMaster as other manufacturers such as ITT and Siemens use totally different features for the same codes.</remarks>
  Public Shared Function DoGetManufacturerFeatureName(ByVal featureGUID As Guid, ByVal switchType As Integer, ByVal category As Integer) As String
    Dim dao As New DAOHelper
    ' Reuses the shared builder with the Manufacturer_Feature_Name column and converts the scalar
    ' with CType instead of ToString.
    Dim cmd As System.Data.Common.DbCommand = GetFeatureCmd(Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name, dao, featureGUID, switchType, category)
    Dim rtn As String
    rtn = CType(dao.DB.ExecuteScalar(cmd), String)
    Return rtn
  End Function

End Class

''' <summary>
''' Gets the Code Fields based on the GUID stored in the SwitchFeatureCodeCustomField table.
''' </summary>
''' <remarks></remarks>
Public Class SwitchFeatureCodeCustomField
  Inherits DAOBase

#Region "Constructors"
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  ''' <summary>
  ''' The connection comes from the caller's transaction, so this DAO's commands run inside it.
  ''' </summary>
  Public Sub New(ByVal myTrans As System.Data.Common.DbTransaction)
    MyBase.New(Settings)
    Connection = myTrans.Connection
    Transaction = myTrans
  End Sub
#End Region

#Region "Settings"
  Private Shared Function Settings() As DAOBaseHelper
    Dim m_settings As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchFeatureCodeCustomField, "SwitchFeatureCodeCustomField")

    With m_settings

      .Displays.List = "SwitchFeatureCodeCustomField.List"
      .Displays.InsertUpdate = "SwitchFeatureCodeCustomField.List"
    End With

    Return m_settings
  End Function

#End Region

  ''' <summary>
  ''' Only the export key is handled here; every other key goes to the base class.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "SwitchFeatureCodeCustomField.LIST.GetDataForExport"
        Do_GetDataForExport(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Each exported feature-code row's Guid is matched against CodeGUID. The OR group therefore
  ''' returns the custom fields of every code in the export.
  ''' </summary>
  Private Sub Do_GetDataForExport(ByVal modState As ModelState)
    Dim dt As DataTable = CType(modState.HashTable.Item("DataTable"), DataTable)
    Dim g As New Search.Group(Search.SearchOperator.[OR])

    For Each dr As DataRow In dt.Rows
      g.AddItemToSearch(New Search.Item(Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.CodeGUID.ToString, "=", dr.Item(Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Guid.ToString), DbType.Guid))
    Next

    Dim ds As DataSet = MyBase.DoList_WithSearch(modState, g)
    modState.HashTable.Add("DataSet", ds)
  End Sub


  Protected Overrides Sub DoUpdate(p_modelState As ModelState)
    MyBase.DoUpdate_UpdateData(p_modelState, True)
  End Sub

  ''' <summary>
  ''' When the request carries "GUID", the list is filtered on CodeGUID, giving the custom fields of
  ''' that one code. Otherwise the base listing runs.
  ''' </summary>
  Protected Overrides Sub DoList(p_modelState As ModelState)
    If p_modelState.HashTable.Contains("GUID") Then
      DoList(p_modelState, m_settings.Displays.List, Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.CodeGUID.ToString, Nothing)
    Else
      MyBase.DoList(p_modelState)
    End If
  End Sub

End Class

''' <summary>
''' <para>This object is a necessary child of SwitchFeatureCustomerField.  When Attaching a custom field code to a 
''' "code lookup" field then consider it a custom field with a "list" of codes that crafts were chosen from.  The lookup data is 
''' stored in this table.  The code field is only has code for a single key, whereas this object can grow in multiples 
''' as more codes are associated with a "code lookup" field.
''' </para>
''' </summary>
''' <remarks></remarks>
Public Class SwitchFeatureCodeCustomFldList
  Inherits DAOBase

#Region "Constructors"
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  ''' <summary>
  ''' The connection is taken from the given transaction so this DAO's work joins it.
  ''' </summary>
  Public Sub New(ByVal myTrans As System.Data.Common.DbTransaction)
    MyBase.New(Settings)
    Connection = myTrans.Connection
    Transaction = myTrans
  End Sub
#End Region

#Region "Settings"
  Private Shared Function Settings() As DAOBaseHelper
    Dim m_settings As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.SwitchFeatureCodeCustomFldList, "SwitchFeatureCodeCustomFldList")

    With m_settings

      .Displays.List = "SwitchFeatureCodeCustomFldList.List"
      .Displays.InsertUpdate = "SwitchFeatureCodeCustomFldList.List"

      ' Sets the primary key explicitly to the list schema's Guid field.
      .PrimaryKeyName = Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomFieldList.Fields.Guid.ToString
    End With

    Return m_settings
  End Function

#End Region

  ''' <summary>
  ''' Handles the export and related-features keys; any other key goes to the base.
  ''' </summary>
  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "SwitchFeatureCodeCustomFldList.LIST.GetDataForExport"
        Do_GetDataForExport(p_modelState)
      Case "SwitchFeatureCodeCustomFldList.LIST.RelatedFeaturesByCode"
        DoListRelatedFeaturesByCode(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Runs two queries: the custom fields of a code, then the list rows for those fields. Both are
  ''' loaded into one DataSet and linked by the relation "FieldToList". Any exception is logged as
  ''' Information and no "DataSet" key is added, so the caller must allow for its absence.
  ''' </summary>
  Private Sub DoListRelatedFeaturesByCode(p_modelState As ModelState)
    Dim codeGuid As Guid = CType(p_modelState.HashTable.Item("GUID"), Guid)
    Dim dao As New DAOHelper
    Dim newDataSet As New DataSet

    Try
      Dim codeFldCmd As System.Data.Common.DbCommand = CodeFieldsCmd(dao, codeGuid)
      Dim codeFldTable As New DataTable("SwitchFeatureCodeCustomField")
      codeFldTable.Load(dao.DB.ExecuteReader(codeFldCmd))

      ' The second query is built from the rows the first returned, so the order of these steps
      ' matters.
      Dim codeFldListCmd As System.Data.Common.DbCommand = CodeFieldListCmd(dao, codeFldTable)
      Dim codeFldListTable As New DataTable("SwitchFeatureCodeCustomFldList")
      codeFldListTable.Load(dao.DB.ExecuteReader(codeFldListCmd))

      newDataSet.Tables.Add(codeFldTable)
      newDataSet.Tables.Add(codeFldListTable)
      ' The relation links the field table's Guid to the list table's Guid. Adding it this way
      ' also creates constraints: parent Guids must be unique and every child Guid must have a
      ' parent. Because the list query selected only Guids found in the field table, the second
      ' rule holds.
      newDataSet.Relations.Add("FieldToList", codeFldTable.Columns.Item(Schema.SwitchFeatureCodeCustomField.Fields.Guid.ToString), codeFldListTable.Columns.Item(Schema.SwitchFeatureCodeCustomFieldList.Fields.Guid.ToString))
      p_modelState.HashTable.Add("DataSet", newDataSet)
    Catch ex As Exception
      Common.EventLogWriter.WriteToEventLog(ex.Message, EventLogEntryType.Information)
    End Try
  End Sub
  ''' <summary>
  ''' Selects five bracketed columns from the custom field table for one CodeGUID, passed as a
  ''' parameter.
  ''' </summary>
  Private Function CodeFieldsCmd(ByVal dao As DAOHelper, ByVal codeGuid As Guid) As System.Data.Common.DbCommand
    Dim sc As New Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomField
    Dim bldr As New DAOHelper.DAOCommandBuilder(dao)

    bldr.AddRawSQLText("SELECT [" & sc.Fn(Schema.SwitchFeatureCodeCustomField.Fields.Guid) & "], [")
    bldr.AddRawSQLText(sc.Fn(Schema.SwitchFeatureCodeCustomField.Fields.CodeGUID) & "], [")
    bldr.AddRawSQLText(sc.Fn(Schema.SwitchFeatureCodeCustomField.Fields.Number) & "] ,[")
    bldr.AddRawSQLText(sc.Fn(Schema.SwitchFeatureCodeCustomField.Fields.CustFieldGUID) & "] ,[")
    bldr.AddRawSQLText(sc.Fn(Schema.SwitchFeatureCodeCustomField.Fields.LookupField) & "] FROM " & sc.TableName)
    bldr.AddRawSQLText(" WHERE [" & sc.Fn(Schema.SwitchFeatureCodeCustomField.Fields.CodeGUID) & "]=")
    bldr.AddSQLParameter(sc.Fn(Schema.SwitchFeatureCodeCustomField.Fields.CodeGUID), codeGuid, DbType.Guid)

    Return bldr.BuildDbCommand(True)
  End Function

  ''' <summary>
  ''' Adds one parameter per field row, each with its index appended so the names stay distinct.
  ''' Each condition is followed by " OR ". Two rows produce "[Guid]=Guid0 OR [Guid]=Guid1 OR ", and
  ''' the trailing OR is then stripped from the built text.
  ''' </summary>
  Private Function CodeFieldListCmd(ByVal dao As DAOHelper, ByVal fieldGuidDt As DataTable) As System.Data.Common.DbCommand
    Dim sc As New Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomFieldList
    Dim cmd As System.Data.Common.DbCommand
    Dim bldr As New DAOHelper.DAOCommandBuilder(dao)

    bldr.AddRawSQLText("SELECT [" & sc.Fn(Schema.SwitchFeatureCodeCustomFieldList.Fields.Guid) & "], [")
    bldr.AddRawSQLText(sc.Fn(Schema.SwitchFeatureCodeCustomFieldList.Fields.CodeFieldGUID) & "], [")
    bldr.AddRawSQLText(sc.Fn(Schema.SwitchFeatureCodeCustomFieldList.Fields.LookupValue) & "] FROM " & sc.TableName)
    bldr.AddRawSQLText(" WHERE ")

    If fieldGuidDt.Rows.Count > 0 Then      'When the DataTable contains reocrds
      For i As Integer = 0 To fieldGuidDt.Rows.Count - 1 Step 1
        bldr.AddRawSQLText("[" & sc.Fn(Schema.SwitchFeatureCodeCustomFieldList.Fields.Guid) & "]=")
        bldr.AddSQLParameter(sc.Fn(Schema.SwitchFeatureCodeCustomFieldList.Fields.Guid) & i.ToString, fieldGuidDt.Rows(i).Item(Schema.SwitchFeatureCodeCustomField.Fields.Guid.ToString), DbType.Guid)
        bldr.AddRawSQLText(" OR ")
      Next
      cmd = bldr.BuildDbCommand(True)
      cmd.CommandText = Regex.Replace(cmd.CommandText, " OR $", "")          'When using REGEX the first parameter is the Reg Exp, the second is what to convert the first character if it is true.  The $ will mean if the last of the string finishes with "OR ".
    Else                                    'When the DataTable does not contain any records
      ' With no field rows, a single parameterized condition is added so the WHERE clause is never
      ' left empty.
      bldr.AddRawSQLText("[" & sc.Fn(Schema.SwitchFeatureCodeCustomFieldList.Fields.Guid) & "]=")
      bldr.AddSQLParameter(sc.Fn(Schema.SwitchFeatureCodeCustomFieldList.Fields.Guid), Guid.Empty, DbType.Guid)
      cmd = bldr.BuildDbCommand(True)
    End If
    Return cmd
  End Function

  ''' <summary>
  ''' When the request carries "GUID", the list is filtered on the list table's own Guid field.
  ''' Otherwise the base listing runs.
  ''' </summary>
  Protected Overrides Sub DoList(p_modelState As ModelState)
    If p_modelState.HashTable.Contains("GUID") Then
      DoList(p_modelState, m_settings.Displays.List, Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomFieldList.Fields.Guid.ToString, Nothing)
    Else
      MyBase.DoList(p_modelState)
    End If
  End Sub

  ''' <summary>
  ''' Each exported custom-field row's Guid is matched against the list table's Guid, and the
  ''' conditions are combined with OR.
  ''' </summary>
  Private Sub Do_GetDataForExport(ByVal modState As ModelState)
    Dim dt As DataTable = CType(modState.HashTable.Item("DataTable"), DataTable)
    Dim g As New Search.Group(Search.SearchOperator.[OR])

    For Each dr As DataRow In dt.Rows
      g.AddItemToSearch(New Search.Item(Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomFieldList.Fields.Guid.ToString, "=", dr.Item(Unique.CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.Guid.ToString), DbType.Guid))
    Next

    Dim ds As DataSet = MyBase.DoList_WithSearch(modState, g)
    modState.HashTable.Add("DataSet", ds)
  End Sub

  Protected Overrides Sub DoUpdate(p_modelState As ModelState)
    MyBase.DoUpdate_UpdateData(p_modelState, True)
  End Sub


End Class
