' Supplies the data-definition metadata for the AccountCurrentOrPaycheckage view: each
' GetMetaProperties call returns a new MetaSchemaProperties listing BillingAccount and
' BilledAssignmentAccount as its action classes.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
Partial Public Class View
    Partial Public Class AccountCurrentOrPaycheckage
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim props = New MetaSchemaProperties
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BilledAssignmentAccount")
            Return props
        End Function

    End Class
End Class
End Namespace
