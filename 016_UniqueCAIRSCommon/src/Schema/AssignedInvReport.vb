Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Partial Public Class AssignedInvReport
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Provides all meta property information 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim rtn As New Meta.DBSchema.MetaSchemaProperties
            rtn.ActionClass.Add("BillingAccount") ' just to give this view a permission category
            ' This gives the report a category for billing report templates as well as billing
            ' accounts.
            rtn.ActionClass.Add("BillingReportTemplate")
            Return rtn

        End Function

    End Class

End Class
End Namespace
