' Builds the metadata for the BillingPeriodChargeExpectedOwnership view. Each call creates a new
' MetaSchemaProperties that names two action classes and holds one custom relationship.
Option Strict On
Option Explicit On
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Namespace Schema
    Partial Public Class View


        Partial Public Class BillingPeriodChargeExpectedOwnership : Implements IClsDatabaseView, IClsDataDefinition

#Region "Metadata"
            ''' <summary>
            ''' Links this view's GUID to BillingPeriodImportedCharges.GUID, tying each row to the
            ''' imported charge with the same GUID.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As DBSchema.MetaSchemaProperties = New DBSchema.MetaSchemaProperties
                ' The object is new on every call, so these two entries never pile up across
                ' calls.
                properties.ActionClass.Add("BillingPeriod")
                properties.ActionClass.Add("BillingAccount")
                ' The target column is named by the enum member's text, so renaming
                ' BillingPeriodImportedCharges.Fields.GUID changes the column this relationship
                ' points at.
                properties.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(ViewName, Fn(Fields.GUID), "BillingPeriodImportedCharges", BillingPeriodImportedCharges.Fields.GUID.ToString))

                Return properties
            End Function
#End Region

        End Class


    End Class

End Namespace
