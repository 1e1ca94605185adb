' Configures the circuit name template DAO through a shared GetSettings function that runs before
' the base constructor, sorting by template name and supplying schema, action class and displays.
Imports Unique.CAIRS.Common.Display.Keys.CircuitNameTemplate
Imports Unique.CoreBase
Imports Unique.CoreBase.DTO
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Public Class CircuitNameTemplate : Inherits DAOBase
    Public Sub New()
        MyBase.New(GetSettings())
    End Sub
    Private Shared Function GetSettings() As DAOBaseHelper
        Dim rVal As New DAOBaseHelper(New Common.Actions.CircuitNameTemplate, "Circuit Name Template")
        rVal.PrimarySortField = Common.Schema.CircuitNameTemplate.Fields.TemplateName.ToString

        rVal.SourceSchema = New Common.Schema.CircuitNameTemplate
        rVal.Displays.InsertUpdate = "CircuitNameTemplate.InsertUpdate"
        rVal.Displays.ListClass = New Common.Display.Keys.CircuitNameTemplate.DisplayList
        Return rVal

    End Function

End Class
