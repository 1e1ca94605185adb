' Sets up DAOBase for standard report process records. Settings runs on each construction, creates
' a fresh shared action class and builds a helper from it, the StandardReportProcessMain schema,
' an insert/update display key and the list display.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class StandardReportProcess : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.StandardReportProcess

  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.StandardReportProcess
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "Standard Report Process") With {
        .SourceSchema = New Common.Schema.StandardReportProcessMain()}
    statics.Displays.InsertUpdate = "StandardReportProcess.InsertUpdate"
    statics.Displays.ListClass = m_actionClass.DisplayList
    Return statics
  End Function
End Class
