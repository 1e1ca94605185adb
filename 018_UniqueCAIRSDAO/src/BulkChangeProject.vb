' Exposes bulk change projects through the data-access layer, with projects sorted by name in
' lists. Two custom actions are added on top of the base ones. The first returns the field
' customization from BulkChangeDataUtil. The second reads the operation, target and JSON
' properties from the project row, applies them to the rows supplied under "DataTable", and
' returns the resulting report under "ReturnValue".
Imports Unique.CAIRS.Common
Public Class BulkChangeProject
  Inherits DAOBase

#Region "Sub New And Settings"
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper

    Dim h As New DAOBaseHelper(New Common.Actions.BulkChangeProject(), "Bulk Change Project")
    Dim schema = New Common.Schema.BulkChangeProject
    ' Lists default to sorting by project Name.
    h.PrimarySortField = schema.Fn(Common.Schema.BulkChangeProject.Fields.Name, False)
    h.SourceSchema = schema
    h.Displays.InsertUpdate = "BulkChangeProject.InsertUpdate"
    h.Displays.List = "BulkChangeProject.List"
    Return h
  End Function

#End Region

#Region "Custom Action"
  Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "BulkChangeProject.LIST.FieldCustomization"
        DoListFieldCustomization(p_modelState)
      Case "BulkChangeProject.UPDATE.ExecuteBulkChange"
        DoExecuteBulkChange(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  Private Sub DoListFieldCustomization(ByVal p_modelState As Utilities.ModelState)
    Dim helper As New Framework.BulkChange.BulkChangeDataUtil
    ' The result goes into "ReturnValue", not into a DataSet, so callers read it from the hash
    ' table.
    p_modelState.HashTable("ReturnValue") = helper.GetFieldCustomization
  End Sub
  Private Sub DoExecuteBulkChange(ByVal p_modelState As Utilities.ModelState)

    Dim util As New Framework.BulkChange.BulkChangeDataUtil
    Dim schema As New Common.Schema.BulkChangeProject
    Dim projectData As DataTable = p_modelState.GetValueFromHash(Of DataTable)("DataTable")
    Dim ds As DataSet = p_modelState.GetValueFromHash(Of DataSet)("DataSet")
    ' Only the first row of the first table is read. An empty table, or a DataSet with no tables,
    ' throws here before any change is made.
    Dim dr = ds.Tables(0).Rows(0)
    ' Operation and Target are stored as numbers. CInt converts the cell first, and the result is
    ' then cast to the enum. For example, a stored 2 becomes the OperationType member whose value
    ' is 2.
    Dim opType As Framework.BulkChange.Definition.OperationType = CType(CInt(dr(schema.Fn(Common.Schema.BulkChangeProject.Fields.Operation, False))), Framework.BulkChange.Definition.OperationType)
    Dim targetType As Framework.BulkChange.Definition.BulkChangeTargetType = CType(CInt(dr(schema.Fn(Common.Schema.BulkChangeProject.Fields.Target, False))), Framework.BulkChange.Definition.BulkChangeTargetType)
    ' The Properties column holds the JSON text of a BulkChangeProperties object. The cell is
    ' turned into a string before it is deserialized.
    Dim bulkProperties As Framework.BulkChange.Model.BulkChangeProperties = Newtonsoft.Json.JsonConvert.DeserializeObject(Of Framework.BulkChange.Model.BulkChangeProperties)(Utilities.StringManip.ObjectToCStr(dr(schema.Fn(Common.Schema.BulkChangeProject.Fields.Properties, False))))

    Dim report = util.DoBulkChange(projectData, bulkProperties, opType, targetType)
    p_modelState.HashTable("ReturnValue") = report
  End Sub

#End Region
End Class
