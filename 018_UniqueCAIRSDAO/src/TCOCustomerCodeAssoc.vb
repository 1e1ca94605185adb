' Sets up data access for links between TCO records and customer codes. The constructor passes the
' base class settings from the shared Settings function, which also stores a new action object in
' a shared field. DoList then gives table and column names to the generic association loader.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class TCOCustomerCodeAssoc : Inherits DAOBase
  Private Shared m_actionClass As Unique.CAIRS.Common.Actions.TCOCustomerCodeAssoc
  Public Sub New()
    ' Settings is Shared because an argument to MyBase.New cannot use instance members.
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    ' Each construction replaces this shared object, so all instances see the latest one.
    m_actionClass = New Unique.CAIRS.Common.Actions.TCOCustomerCodeAssoc
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "TCO Customer Code Association")
    Dim tempDisplayList As New Common.Display.Keys.TCOCustomerCodeAssoc.DisplayList
    ' The parent field name comes from the same display list used as ListClass below, so both draw
    ' on one source.
    statics.ParentGuidFieldName = tempDisplayList.ParentGUIDFieldName
    statics.SourceSchema = New Common.Schema.TCOCustomerCodeAssoc
    statics.Displays.InsertUpdate = "TCOCustomerCodeAssoc.InsertUpdate"
    statics.Displays.ListClass = tempDisplayList
    Return statics
  End Function

  ''' <summary>
  ''' Lists through the generic association loader. TCOGUID is the parent side and
  ''' CustomerCodeGUID the linked side. The drop-down draws GUID and CustomerCode from billing
  ''' customer codes.
  ''' </summary>
  Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
    Dim schema1 As New DTO.Table.TCOCustomerCodeAssoc.SchemaName
    Dim schema2 As New DTO.Table.BillingCustomerCode.SchemaName
    Dim params As New Framework.Generic.Association.AssociationParams
    params.SetAssociationSchema(schema1.TableOrViewName, schema1.FnTCOGUID(),
      schema1.FnCustomerCodeGUID())
    params.SetDropSchema(schema2.TableOrViewName, schema2.FnGUID(), schema2.FnCustomerCode())
    ' The loader works only from params, so both schemas are set before this call.
    Framework.Generic.Association.Loader.DoLoad(p_modelState, params)
  End Sub

End Class
