' Data-access object for configured set button properties, set up only through the helper passed
' to the base constructor, with a view source and an insert/update display.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Public Class ConfiguredSetsButtonProperties
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper

        Dim s As New DAOBase.DAOBaseHelper(New Common.Actions.ConfiguredSetsButtonProperties, "ConfiguredSetsButtonProperties")

        Dim buttonSchema As New Common.Schema.View.ConfiguredSetButtonProperties
        s.SourceSchema = buttonSchema
        s.Displays.InsertUpdate = Unique.CAIRS.Common.Display.Keys.ConfiguredSetsButtonProperties.InsertUpdate
        ' The key is named through the view's SetButton-table accessor, so records are keyed by
        ' the set button ID column.
        s.PrimaryKeyName = buttonSchema.FnSetButton(Common.Schema.SetButton.Fields.SetButtonID)
        Return s

    End Function

End Class
