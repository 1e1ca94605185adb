' Declares a view class for billing invoice discrepancies, whose access is governed by the
' BillingAccount permission class.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Cairs.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table

Namespace Schema
Partial Class View
    Partial Public Class DynamicBillingInvoiceDiscrepancies
        Implements IClsDatabaseView, IClsDataDefinition

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Builds a new properties object on each call, listing BillingAccount as the only action
        ''' class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim m As New MetaSchemaProperties
            m.ActionClass.Add(GetType(BillingAccount).Name)
            Return m
        End Function

    End Class
End Class
End Namespace
