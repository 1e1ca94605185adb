' Supplies the schema metadata for the billed-assignment import lookup view: GetMetaProperties
' builds a new MetaSchemaProperties each call whose ActionClass list holds BillingAccount followed
' by BilledAssignmentAccount.
Imports Unique.Meta.DBSchema
Namespace Schema

    Partial Public Class View


        Partial Public Class BilledAssignmentImportLookup
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim schProperties As New MetaSchemaProperties
                schProperties.ActionClass.Add("BillingAccount")
                schProperties.ActionClass.Add("BilledAssignmentAccount")
                Return schProperties
            End Function
        End Class
    End Class
End Namespace
