' Sets up DAOBase for standard report schedule records. Each new instance runs Settings, which
' replaces the shared action class and returns a helper holding the StandardReportSchedule schema,
' its insert/update display key and the action class's list display.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class StandardReportSchedule : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.StandardReportSchedule

  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.StandardReportSchedule
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "Standard Report Schedule") With {
        .SourceSchema = New Common.Schema.StandardReportSchedule()}
    statics.Displays.InsertUpdate = "StandardReportSchedule.InsertUpdate"
    statics.Displays.ListClass = m_actionClass.DisplayList
    Return statics
  End Function
End Class
