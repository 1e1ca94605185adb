' Holds the site, building and building emergency response location schemas for the location list
' query. QuerySchema creates one instance of each when it is constructed.
Imports Unique.Meta
Imports Unique.Utilities
Namespace Schema

Partial Public Class View
    Partial Public Class BuildingEmergencyResponseLocationList
        Implements IClsDatabaseView, IClsDataDefinition

        Private Class QuerySchema
            Public Sub New()
            End Sub
            Public ReadOnly Site As New Site
            Public ReadOnly Building As New Building
            Public ReadOnly ERL As New BuildingEmergencyResponseLocation
        End Class
    End Class

End Class
End Namespace
