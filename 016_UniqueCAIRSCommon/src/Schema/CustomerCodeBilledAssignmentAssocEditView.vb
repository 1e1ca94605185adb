' Describes a view's column set and the business classes tied to it, with no query text or field
' collection of its own. Callers read GetMetaProperties for the two action class names and use the
' Fields enum members as column names.
Imports Unique.Meta
Imports Unique.Meta.DBObject
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    ''' <summary>
    ''' Declared as a non-partial class. It carries the action classes and field names only.
    ''' </summary>
    Public Class CustomerCodeBilledAssignmentAssocEditView
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New DBSchema.MetaSchemaProperties
            ' Billing account is added before billing customer code, in the same order the other
            ' two views in this namespace use.
            metaProperties.ActionClass.Add("BillingAccount")
            metaProperties.ActionClass.Add("BillingCustomerCode")
            Return metaProperties
        End Function

        ''' <summary>
        ''' Same members, in the same order, as CustomerCodeEnhancedAccountOrg.Fields. Keep them
        ''' aligned when either changes.
        ''' </summary>
        Public Enum Fields
            [GUID]
            [Customer_Code]
            [Close_Date]
            [Customer_Name]
            [Primary_Contact_Number]
            [Email_Address]
            [Site]
            [SiteGUID]
            [Organization_Name]
            [Organization_Path]
            [Account_Number]
            [Fiscal_Year_Name]
            [Billing_Sequence]
            [Billing_Start_Date]
            [Billing_End_Date]
            ''' <summary>
            ''' Members from GUID to Billing_End_Date match CustomerCodeEnhancedAccountOrg.Fields in
            ''' order, so they share underlying values 0 to 14; the eleven members from here on
            ''' continue from 15 and have no counterpart there.
            ''' </summary>
            Item_Number_or_Name
            Item_Type
            SubscriberGUID
            OrganizationGUID
            CustomerCodeGUID
            BilledAssignmentGUID
            Configured_Customer_Code_Miscellaneous_1
            Configured_Customer_Code_Miscellaneous_2
            Configured_Customer_Code_Miscellaneous_3
            Configured_Customer_Code_Miscellaneous_4
            Configured_Customer_Code_Miscellaneous_5
        End Enum

    End Class
End Class
End Namespace
