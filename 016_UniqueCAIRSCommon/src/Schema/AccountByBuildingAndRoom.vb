' Supplies the meta-schema properties for this view, naming BillingAccount and Building as its
' action classes in that order, on a new MetaSchemaProperties object for each call.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities


Namespace Schema
Partial Public Class View
	Partial Public Class AccountByBuildingAndRoom
        Implements IClsDatabaseView, IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties

            metaProperties.ActionClass.Add("BillingAccount")
            metaProperties.ActionClass.Add("Building")

            Return metaProperties
        End Function

End Class
End Class
End Namespace
