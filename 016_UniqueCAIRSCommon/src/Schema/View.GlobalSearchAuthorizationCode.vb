' Supplies this authorization-code search view's metadata: each call returns a new
' MetaSchemaProperties tagged with the "GlobalSearch" action class.
Imports Unique.Utilities
Imports Unique.Utilities.GlobalSearch

Namespace Schema
Partial Public Class View

    Partial Public Class GlobalSearchAuthorizationCode
        Implements IClsDatabaseView, IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mtp As New Meta.DBSchema.MetaSchemaProperties()
            mtp.ActionClass.Add("GlobalSearch")
            Return mtp
        End Function

    End Class

End Class
End Namespace
