' Sets up DAOBase for standard report type records. The constructor passes the result of Settings,
' which is built from a new shared action class, the StandardReportType schema, the
' "StandardReportType.InsertUpdate" display and the action class's list display.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class StandardReportType : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.StandardReportType

  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.StandardReportType
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "Standard Report Type") With {
        .SourceSchema = New Common.Schema.StandardReportType()}
    statics.Displays.InsertUpdate = "StandardReportType.InsertUpdate"
    statics.Displays.ListClass = m_actionClass.DisplayList
    Return statics
  End Function
End Class
