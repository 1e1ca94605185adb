namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Cost Transfer Invoice
    /// </summary>
    public static class BillingRunCostTransferInvoice
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingRunCostTransferInvoices";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.BillingRunGUID,
            /* 2*/ Field.VendorGUID,
            /* 3*/ Field.Vendor_Name,
            /* 4*/ Field.Invoice_Number,
            /* 5*/ Field.Invoice_Date,
            /* 6*/ Field.Discrepancy_Transfer_Amount,
            /* 7*/ Field.Foreign_Currency_Discrepancy_Transfer_Amount,
            /* 8*/ Field.Payment_Due_Date,
            /* 9*/ Field.Customer_Number,
            /* 10*/ Field.CurrencyExchangeRateMainGUID,
            /* 11*/ Field.Billing_Currency,
            /* 12*/ Field.Total_Invoice_Amount,
            /* 13*/ Field.Foreign_Currency_Total_Invoice_Amount,
            /* 14*/ Field.Miscellaneous_Invoice_Information_1,
            /* 15*/ Field.Miscellaneous_Invoice_Information_2,
            /* 16*/ Field.Miscellaneous_Invoice_Information_3,
            /* 17*/ Field.Miscellaneous_Invoice_Information_4,
            /* 18*/ Field.Miscellaneous_Invoice_Information_5,
            /* 19*/ Field.Miscellaneous_Invoice_Information_6,
            /* 20*/ Field.Miscellaneous_Invoice_Information_7,
            /* 21*/ Field.Miscellaneous_Invoice_Information_8,
            /* 22*/ Field.Miscellaneous_Invoice_Information_9,
            /* 23*/ Field.Miscellaneous_Invoice_Information_10,
            /* 24*/ Field.Miscellaneous_Invoice_Information_11,
            /* 25*/ Field.Miscellaneous_Invoice_Information_12,
            /* 26*/ Field.Miscellaneous_Invoice_Information_13,
            /* 27*/ Field.Miscellaneous_Invoice_Information_14,
            /* 28*/ Field.Miscellaneous_Invoice_Information_15,
            /* 29*/ Field.Miscellaneous_Invoice_State_1,
            /* 30*/ Field.Miscellaneous_Invoice_State_2,
            /* 31*/ Field.Miscellaneous_Invoice_State_3,
            /* 32*/ Field.Miscellaneous_Invoice_State_4,
            /* 33*/ Field.Miscellaneous_Invoice_State_5,
            /* 34*/ Field.Miscellaneous_Invoice_State_6,
            /* 35*/ Field.Miscellaneous_Invoice_State_7,
            /* 36*/ Field.Miscellaneous_Invoice_State_8,
            /* 37*/ Field.Miscellaneous_Invoice_State_9,
            /* 38*/ Field.Miscellaneous_Invoice_State_10,
            /* 39*/ Field.Miscellaneous_Invoice_Date_1,
            /* 40*/ Field.Miscellaneous_Invoice_Date_2,
            /* 41*/ Field.Miscellaneous_Invoice_Date_3,
            /* 42*/ Field.Miscellaneous_Invoice_Date_4,
            /* 43*/ Field.Miscellaneous_Invoice_Date_5,
            /* 44*/ Field.Invoice_Notes,
            /* 45*/ Field.BillingPeriodRunGUID
        };
        /// <summary>
        /// Fields name
        /// </summary>
        public static class Field
        {
            /// <summary>
            /// guid
            /// </summary>
            public const string GUID = "GUID";
            /// <summary>
            /// billingrunguid
            /// </summary>
            public const string BillingRunGUID = "BillingRunGUID";
            /// <summary>
            /// vendorguid
            /// </summary>
            public const string VendorGUID = "VendorGUID";
            /// <summary>
            /// vendorname
            /// </summary>
            public const string Vendor_Name = "Vendor_Name";
            /// <summary>
            /// invoicenumber
            /// </summary>
            public const string Invoice_Number = "Invoice_Number";
            /// <summary>
            /// invoicedate
            /// </summary>
            public const string Invoice_Date = "Invoice_Date";
            /// <summary>
            /// discrepancy_transfer_amount
            /// </summary>
            public const string Discrepancy_Transfer_Amount = "Discrepancy_Transfer_Amount";
            /// <summary>
            /// originaldicy_transferamt
            /// </summary>
            public const string Foreign_Currency_Discrepancy_Transfer_Amount = "Foreign_Currency_Discrepancy_Transfer_Amount";
            /// <summary>
            /// duedate
            /// </summary>
            public const string Payment_Due_Date = "Payment_Due_Date";
            /// <summary>
            /// customer_ID
            /// </summary>
            public const string Customer_Number = "Customer_Number";
            /// <summary>
            /// currencyexchangerateguid
            /// </summary>
            public const string CurrencyExchangeRateMainGUID = "CurrencyExchangeRateMainGUID";
            /// <summary>
            /// currencytype
            /// </summary>
            public const string Billing_Currency = "Billing_Currency";
            /// <summary>
            /// invoiceamount
            /// </summary>
            public const string Total_Invoice_Amount = "Total_Invoice_Amount";
            /// <summary>
            /// originalinvoice
            /// </summary>
            public const string Foreign_Currency_Total_Invoice_Amount = "Foreign_Currency_Total_Invoice_Amount";
            /// <summary>
            /// miscellaneous_1
            /// </summary>
            public const string Miscellaneous_Invoice_Information_1 = "Miscellaneous_Invoice_Information_1";
            /// <summary>
            /// miscellaneous_2
            /// </summary>
            public const string Miscellaneous_Invoice_Information_2 = "Miscellaneous_Invoice_Information_2";
            /// <summary>
            /// miscellaneous_3
            /// </summary>
            public const string Miscellaneous_Invoice_Information_3 = "Miscellaneous_Invoice_Information_3";
            /// <summary>
            /// miscellaneous_4
            /// </summary>
            public const string Miscellaneous_Invoice_Information_4 = "Miscellaneous_Invoice_Information_4";
            /// <summary>
            /// miscellaneous_5
            /// </summary>
            public const string Miscellaneous_Invoice_Information_5 = "Miscellaneous_Invoice_Information_5";
            /// <summary>
            /// miscellaneous_6
            /// </summary>
            public const string Miscellaneous_Invoice_Information_6 = "Miscellaneous_Invoice_Information_6";
            /// <summary>
            /// miscellaneous_7
            /// </summary>
            public const string Miscellaneous_Invoice_Information_7 = "Miscellaneous_Invoice_Information_7";
            /// <summary>
            /// miscellaneous_8
            /// </summary>
            public const string Miscellaneous_Invoice_Information_8 = "Miscellaneous_Invoice_Information_8";
            /// <summary>
            /// miscellaneous_9
            /// </summary>
            public const string Miscellaneous_Invoice_Information_9 = "Miscellaneous_Invoice_Information_9";
            /// <summary>
            /// miscellaneous_10
            /// </summary>
            public const string Miscellaneous_Invoice_Information_10 = "Miscellaneous_Invoice_Information_10";
            /// <summary>
            /// miscellaneous_11
            /// </summary>
            public const string Miscellaneous_Invoice_Information_11 = "Miscellaneous_Invoice_Information_11";
            /// <summary>
            /// miscellaneous_12
            /// </summary>
            public const string Miscellaneous_Invoice_Information_12 = "Miscellaneous_Invoice_Information_12";
            /// <summary>
            /// miscellaneous_13
            /// </summary>
            public const string Miscellaneous_Invoice_Information_13 = "Miscellaneous_Invoice_Information_13";
            /// <summary>
            /// miscellaneous_14
            /// </summary>
            public const string Miscellaneous_Invoice_Information_14 = "Miscellaneous_Invoice_Information_14";
            /// <summary>
            /// miscellaneous_15
            /// </summary>
            public const string Miscellaneous_Invoice_Information_15 = "Miscellaneous_Invoice_Information_15";
            /// <summary>
            /// miscellaneous_state_1
            /// </summary>
            public const string Miscellaneous_Invoice_State_1 = "Miscellaneous_Invoice_State_1";
            /// <summary>
            /// miscellaneous_state_2
            /// </summary>
            public const string Miscellaneous_Invoice_State_2 = "Miscellaneous_Invoice_State_2";
            /// <summary>
            /// miscellaneous_state_3
            /// </summary>
            public const string Miscellaneous_Invoice_State_3 = "Miscellaneous_Invoice_State_3";
            /// <summary>
            /// miscellaneous_state_4
            /// </summary>
            public const string Miscellaneous_Invoice_State_4 = "Miscellaneous_Invoice_State_4";
            /// <summary>
            /// miscellaneous_state_5
            /// </summary>
            public const string Miscellaneous_Invoice_State_5 = "Miscellaneous_Invoice_State_5";
            /// <summary>
            /// miscellaneous_state_6
            /// </summary>
            public const string Miscellaneous_Invoice_State_6 = "Miscellaneous_Invoice_State_6";
            /// <summary>
            /// miscellaneous_state_7
            /// </summary>
            public const string Miscellaneous_Invoice_State_7 = "Miscellaneous_Invoice_State_7";
            /// <summary>
            /// miscellaneous_state_8
            /// </summary>
            public const string Miscellaneous_Invoice_State_8 = "Miscellaneous_Invoice_State_8";
            /// <summary>
            /// miscellaneous_state_9
            /// </summary>
            public const string Miscellaneous_Invoice_State_9 = "Miscellaneous_Invoice_State_9";
            /// <summary>
            /// miscellaneous_state_10
            /// </summary>
            public const string Miscellaneous_Invoice_State_10 = "Miscellaneous_Invoice_State_10";
            /// <summary>
            /// miscellaneous_data_1
            /// </summary>
            public const string Miscellaneous_Invoice_Date_1 = "Miscellaneous_Invoice_Date_1";
            /// <summary>
            /// miscellaneous_data_2
            /// </summary>
            public const string Miscellaneous_Invoice_Date_2 = "Miscellaneous_Invoice_Date_2";
            /// <summary>
            /// miscellaneous_data_3
            /// </summary>
            public const string Miscellaneous_Invoice_Date_3 = "Miscellaneous_Invoice_Date_3";
            /// <summary>
            /// miscellaneous_data_4
            /// </summary>
            public const string Miscellaneous_Invoice_Date_4 = "Miscellaneous_Invoice_Date_4";
            /// <summary>
            /// miscellaneous_data_5
            /// </summary>
            public const string Miscellaneous_Invoice_Date_5 = "Miscellaneous_Invoice_Date_5";
            /// <summary>
            /// invoicenotes
            /// </summary>
            public const string Invoice_Notes = "Invoice_Notes";
            /// <summary>
            /// billingperiodrunguid
            /// </summary>
            public const string BillingPeriodRunGUID = "BillingPeriodRunGUID";
        }
    }
}
