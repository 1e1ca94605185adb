' Serves the TCO group to user association. Every list request, including DoList, goes through
' ManageCustomActionKey, where two keys load the association from either side through the generic
' association loader. The two loaders read the same association table with its TCOGUID and
' UserGUID fields in opposite order.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.SQLServer

Public Class TCOGroupUserAssoc : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.TCOGroupUserAssoc
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.TCOGroupUserAssoc
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "TCO Group User Assoc")
    Dim tempDisplayList As New Common.Display.Keys.TCOGroupUserAssoc.DisplayList
    statics.ParentGuidFieldName = tempDisplayList.ParentGUIDFieldName
    statics.SourceSchema = New Common.Schema.TCOGroupUserAssoc
    statics.Displays.InsertUpdate = "TCOGroupUserAssoc.InsertUpdate"
    statics.Displays.ListClass = tempDisplayList
    Return statics
  End Function

  ''' <summary>
  ''' Because DoList is routed here, a list key not matched below goes to the base
  ''' ManageCustomActionKey and not to the base DoList.
  ''' </summary>
  Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
    ManageCustomActionKey(p_modelState)
  End Sub

  Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
    Select Case p_modelState.ActionKey
      Case "TCOGroupUserAssoc.LIST.TcosForUserRecord" : DoListTcosForUserRecord(p_modelState)
      Case "TCOGroupUserAssoc.LIST.UsersForTcoRecord" : DoListUsersForTcoRecord(p_modelState)
      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ''' <summary>
  ''' Pairs the association table's TCOGUID, then UserGUID, with the ActiveCairsUsers view and shows
  ''' that view's display field SQL. It hides the table name in the drop-down and labels the
  ''' drop-down "User".
  ''' </summary>
  Private Sub DoListUsersForTcoRecord(p_modelState As Utilities.ModelState)
    Dim schema1 As New DTO.Table.TCOGroupUserAssoc.SchemaName
    Dim schema2 As New DTO.View.ActiveCairsUsers.SchemaName
    Dim params As New Framework.Generic.Association.AssociationParams
    params.SetAssociationSchema(schema1.TableOrViewName, schema1.FnTCOGUID(),
      schema1.FnUserGUID())

    params.SetDropSchema(schema2.TableOrViewName, schema2.FnGUID(),
                         Common.Schema.View.ActiveCairsUsers.GetDisplayFieldSql())
    params.ExcludeTableNameInDropdown = True
    params.DropDown.OverrideCaption = "User"
    Framework.Generic.Association.Loader.DoLoad(p_modelState, params)
  End Sub

  ''' <summary>
  ''' Mirrors the users list with UserGUID first and TCOGUID second. Drop-down entries come from
  ''' TCOMain and show its TelephoneControlOfficerGroup field, and no caption or table-name option
  ''' is set.
  ''' </summary>
  Private Sub DoListTcosForUserRecord(p_modelState As Utilities.ModelState)
    Dim schema1 As New DTO.Table.TCOGroupUserAssoc.SchemaName
    Dim schema2 As New DTO.Table.TCOMain.SchemaName
    Dim params As New Framework.Generic.Association.AssociationParams
    params.SetAssociationSchema(schema1.TableOrViewName, schema1.FnUserGUID(),
      schema1.FnTCOGUID())
    params.SetDropSchema(schema2.TableOrViewName, schema2.FnGUID(), schema2.FnTelephoneControlOfficerGroup())
    Framework.Generic.Association.Loader.DoLoad(p_modelState, params)
  End Sub

End Class
