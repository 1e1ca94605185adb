' Sets up DAOBase for standard report email records. Every construction calls Settings, which
' replaces the shared action class and returns a helper with the StandardReportEmail schema, its
' insert/update display and the action class's list display.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class StandardReportEmail : Inherits DAOBase

  Private Shared m_actionClass As Common.Actions.StandardReportEmail

  Public Sub New()
    MyBase.New(Settings())
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Unique.CAIRS.Common.Actions.StandardReportEmail
    Dim statics As New DAOBaseHelper(
      m_actionClass,
      "Standard Report Email") With {
        .SourceSchema = New Common.Schema.StandardReportEmail()}
    statics.Displays.InsertUpdate = "StandardReportEmail.InsertUpdate"
    statics.Displays.ListClass = m_actionClass.DisplayList
    Return statics
  End Function
End Class
