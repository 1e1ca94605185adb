' Sets up DAOBase for the association between supervising managers and customer codes. A single
' display list instance supplies both the parent GUID field name and the list display.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class SupervisingManagerCustomerCodeAssoc : Inherits DAOBase
  Private Shared m_actionClass As Unique.CAIRS.Common.Actions.SupervisingManagerCustomerCodeAssoc
  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.SupervisingManagerCustomerCodeAssoc
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "Supervising Manager Customer Code Association")
    ' Using one instance for both ParentGuidFieldName and ListClass keeps the parent field and the
    ' list display in agreement.
    Dim tempDisplayList As New Common.Display.Keys.SupervisingManagerCustomerCodeAssoc.DisplayList
    statics.ParentGuidFieldName = tempDisplayList.ParentGUIDFieldName
    statics.SourceSchema = New Common.Schema.SupervisingManagerCustomerCodeAssoc
    statics.Displays.InsertUpdate = "SupervisingManagerCustomerCodeAssoc.InsertUpdate"
    statics.Displays.ListClass = tempDisplayList
    Return statics
  End Function

End Class
