' Table name with site and building GUID field names.
Namespace Schema
Public Interface IClsBuildingSchema

    ReadOnly Property TableName() As String

    ReadOnly Property FnSiteGUID() As String
    ReadOnly Property FnBuildingGUID() As String

End Interface
End Namespace
