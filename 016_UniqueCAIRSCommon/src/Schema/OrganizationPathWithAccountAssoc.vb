' Supplies only this view's schema metadata: each GetMetaProperties call returns a new
' MetaSchemaProperties whose ActionClass list holds the single entry "Organization".
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class OrganizationPathWithAccountAssoc
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaSchemaProperties As New Meta.DBSchema.MetaSchemaProperties
                MetaSchemaProperties.ActionClass.Add("Organization")
                Return MetaSchemaProperties
            End Function

        End Class
    End Class
End Namespace
