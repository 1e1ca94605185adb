''' <summary>
''' Data-access object for configured set features. Its constructor hands the base class the helper
''' built by GetSettings, which binds the features view as the source, sorts by directory number,
''' links children by the view's GUID field and names the list display.
''' </summary>
Public Class ConfiguredSetFeatures
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper

        Dim s As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.ConfiguredSetFeatures, "ConfiguredSetFeatures")

        Dim features As New Unique.CAIRS.Common.Schema.View.ConfiguredSetFeatures
        s.SourceSchema = features
        s.PrimarySortField = features.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetFeatures.Fields.Directory_Number)
        s.ParentGuidFieldName = features.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetFeatures.Fields.GUID)
        s.Displays.List = Unique.CAIRS.Common.Display.Keys.ConfiguredSetFeatures.List

        Return s

    End Function


End Class
