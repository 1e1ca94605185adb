' Adds metadata to the CustomerCodeEnhancedAccountHistory view by naming billing account and
' billing customer code as its action classes.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public Class View

        Partial Public Class CustomerCodeEnhancedAccountHistory
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Builds a fresh properties object on every call instead of sharing one.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As MetaSchemaProperties = New MetaSchemaProperties
                properties.ActionClass.Add("BillingAccount")
                properties.ActionClass.Add("BillingCustomerCode")
                Return properties
            End Function

        End Class

    End Class

End Namespace
