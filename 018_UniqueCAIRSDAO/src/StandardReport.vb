' Sets up DAOBase for standard report records. Each construction runs Settings, which builds a
' DAOBaseHelper from a new action class, the StandardReportMain schema, an insert/update display
' key and the action class's list display.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class StandardReport : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.StandardReport

  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.StandardReport
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "Standard Report") With {
        .SourceSchema = New Common.Schema.StandardReportMain()}
    statics.Displays.InsertUpdate = "StandardReport.InsertUpdate"
    statics.Displays.ListClass = m_actionClass.DisplayList
    Return statics
  End Function
End Class
