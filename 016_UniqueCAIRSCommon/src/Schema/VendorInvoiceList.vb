' Defines the vendor invoice list view as a set of columns taken from vendor, invoice and
' exchange-rate tables, together with the action classes the view is tied to. GetFields builds
' from a fresh ViewSchema and delegates to GetFields_Unbilled, so the collection holds only
' invoice-side columns and the three billing run dates come back empty. Each column is added under
' the name of a Fields member, in the enum's order.
Imports Infragistics.Win.UltraWinGrid

Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CUtil.ADODB
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.FileImation
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CUtil


Namespace Schema
Partial Public Class View

    Partial Public Class VendorInvoiceList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Nothing is prepared at construction; the column collection is produced by GetFields on
        ''' demand.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' A new MetaSchemaProperties is returned on every call, so a caller changing it does not
        ''' affect later calls.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New DBSchema.MetaSchemaProperties
            ' Only these three action class names are registered; a check for any other class name
            ' finds it absent.
            metaProperties.ActionClass.Add("Vendor")
            metaProperties.ActionClass.Add("VendorInvoice")
            metaProperties.ActionClass.Add("BillingAccount")
            Return metaProperties
        End Function

        ''' <summary>
        ''' Member names are the aliases of the list's columns. GetFields_Unbilled adds them in
        ''' exactly this order, so a new member needs a matching Add at the same position.
        ''' </summary>
        Public Enum Fields
            GUID
            Vendor_Name
            Invoice_Number
            Invoice_Date
            Payment_Due_Date
            Customer_Number
            Billing_Currency
            Total_Invoice_Amount
            Foreign_Currency_Total_Invoice_Amount
            Billing_Run_Creation_Date
            Billing_Run_Effective_Date_for_Exchange_Rate
            Billing_Run_Release_Date
            Miscellaneous_Invoice_Information_1
            Miscellaneous_Invoice_Information_2
            Miscellaneous_Invoice_Information_3
            Miscellaneous_Invoice_Information_4
            Miscellaneous_Invoice_Information_5
            Miscellaneous_Invoice_Information_6
            Miscellaneous_Invoice_Information_7
            Miscellaneous_Invoice_Information_8
            Miscellaneous_Invoice_Information_9
            Miscellaneous_Invoice_Information_10
            Miscellaneous_Invoice_State_1
            Miscellaneous_Invoice_State_2
            Miscellaneous_Invoice_State_3
            Miscellaneous_Invoice_State_4
            Miscellaneous_Invoice_State_5
            Miscellaneous_Invoice_State_6
            Miscellaneous_Invoice_State_7
            Miscellaneous_Invoice_State_8
            Miscellaneous_Invoice_State_9
            Miscellaneous_Invoice_State_10
            Miscellaneous_Invoice_Date_1
            Miscellaneous_Invoice_Date_2
            Miscellaneous_Invoice_Date_3
            Miscellaneous_Invoice_Date_4
            Miscellaneous_Invoice_Date_5
            Invoice_Notes
        End Enum

        ''' <summary>
        ''' A new ViewSchema is created on each call, so no schema instance is shared between calls.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Return GetFields_Unbilled(New ViewSchema)
        End Function
        '---------------------------------------------------------------------------------------------------------------------------------
        Private Function GetFields_Unbilled(sch As ViewSchema) As DBFieldCollection

            ' Each Add pairs a source column from the schema with an alias taken from a Fields
            ' member name.
            Dim dbFields As New DBFieldCollection

            ' The vendor invoice GUID is the first column and identifies each row.
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.GUID), Fields.GUID.ToString)
            ' Vendor_Name comes from the vendor table in the schema, not from the invoice table.
            dbFields.Add(sch.Vendor(Vendor.Fields.Vendor_Name), Fields.Vendor_Name.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Invoice_Number), Fields.Invoice_Number.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Invoice_Date), Fields.Invoice_Date.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Payment_Due_Date), Fields.Payment_Due_Date.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Customer_Number), Fields.Customer_Number.ToString)
            ' Billing_Currency is read from the exchange-rate table rather than from the invoice.
            dbFields.Add(sch.Rate(CurrencyExchangeRateMain.Fields.Billing_Currency), Fields.Billing_Currency.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Total_Invoice_Amount), Fields.Total_Invoice_Amount.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Foreign_Currency_Total_Invoice_Amount), Fields.Foreign_Currency_Total_Invoice_Amount.ToString)
            ' The three billing run dates are literal NULLs typed as DateTime. Every row built
            ' here has them empty, while each column still declares a date type.
            dbFields.Add(New DBField(String.Empty, "NULL", Fields.Billing_Run_Creation_Date.ToString, GetType(System.DateTime)))
            dbFields.Add(New DBField(String.Empty, "NULL", Fields.Billing_Run_Effective_Date_for_Exchange_Rate.ToString, GetType(System.DateTime)))
            dbFields.Add(New DBField(String.Empty, "NULL", Fields.Billing_Run_Release_Date.ToString, GetType(System.DateTime)))
            ' Information 1 to 10, State 1 to 10 and Date 1 to 5 map one to one onto invoice
            ' columns of the same name. Adding a slot means adding both an enum member and an Add
            ' line here.
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_1), Fields.Miscellaneous_Invoice_Information_1.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_2), Fields.Miscellaneous_Invoice_Information_2.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_3), Fields.Miscellaneous_Invoice_Information_3.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_4), Fields.Miscellaneous_Invoice_Information_4.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_5), Fields.Miscellaneous_Invoice_Information_5.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_6), Fields.Miscellaneous_Invoice_Information_6.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_7), Fields.Miscellaneous_Invoice_Information_7.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_8), Fields.Miscellaneous_Invoice_Information_8.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_9), Fields.Miscellaneous_Invoice_Information_9.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Information_10), Fields.Miscellaneous_Invoice_Information_10.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_1), Fields.Miscellaneous_Invoice_State_1.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_2), Fields.Miscellaneous_Invoice_State_2.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_3), Fields.Miscellaneous_Invoice_State_3.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_4), Fields.Miscellaneous_Invoice_State_4.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_5), Fields.Miscellaneous_Invoice_State_5.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_6), Fields.Miscellaneous_Invoice_State_6.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_7), Fields.Miscellaneous_Invoice_State_7.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_8), Fields.Miscellaneous_Invoice_State_8.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_9), Fields.Miscellaneous_Invoice_State_9.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_State_10), Fields.Miscellaneous_Invoice_State_10.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Date_1), Fields.Miscellaneous_Invoice_Date_1.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Date_2), Fields.Miscellaneous_Invoice_Date_2.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Date_3), Fields.Miscellaneous_Invoice_Date_3.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Date_4), Fields.Miscellaneous_Invoice_Date_4.ToString)
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Miscellaneous_Invoice_Date_5), Fields.Miscellaneous_Invoice_Date_5.ToString)
            ' Invoice_Notes is added last, matching the last enum member.
            dbFields.Add(sch.Invoice(VendorInvoice.Fields.Invoice_Notes), Fields.Invoice_Notes.ToString)

            ' A new collection is returned on every call, and this method keeps no reference to
            ' it.
            Return dbFields
        End Function

    End Class


End Class
End Namespace
