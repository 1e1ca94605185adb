' Collects the building, building type, site and switch schemas read by the building display list.
' Each is a settable auto-property that starts as a new instance when the schema is created.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class BuildingDisplayList
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class ViewSchema
            Public Sub New()
            End Sub

            ' Primary Fields

            Public Property Building As New Building
            Public Property BuildingType As New BuildingType

            Public Property Site As New Site
            Public Property Switch As New Switch

        End Class
    End Class
End Class
End Namespace
