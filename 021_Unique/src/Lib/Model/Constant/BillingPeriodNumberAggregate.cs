namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Period Number Aggregate
    /// </summary>    
    public static class BillingPeriodNumberAggregate
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingPeriodNumberAggregate";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.BillingRunGUID,
            /* 2*/ Field.Customer_Code,
            /* 3*/ Field.Item_Number_or_Name,
            /* 4*/ Field.Invoice_Number,
            /* 5*/ Field.Invoice_Date,
            /* 6*/ Field.Item_Type,
            /* 7*/ Field.Call_Type,
            /* 8*/ Field.Vendor_Name,
            /* 9*/ Field.Organization_Name,
            /* 10*/ Field.Device_Type,
            /* 11*/ Field.Purchase_Tracking_Number,
            /* 12*/ Field.Tariff,
            /* 13*/ Field.Total_Amount,
            /* 14*/ Field.Has_Detail,
            /* 15*/ Field.VendorGUID,
            /* 16*/ Field.OrganizationGUID,
            /* 17*/ Field.CustomerCodeGUID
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
            /// billedaccountcode
            /// </summary>
            public const string Customer_Code = "Customer_Code";
            /// <summary>
            /// serviceitemname
            /// </summary>
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            /// <summary>
            /// invoicenumber
            /// </summary>
            public const string Invoice_Number = "Invoice_Number";
            /// <summary>
            /// invoicedate
            /// </summary>
            public const string Invoice_Date = "Invoice_Date";
            /// <summary>
            /// itemtype_name
            /// </summary>
            public const string Item_Type = "Item_Type";
            /// <summary>
            /// call_type
            /// </summary>
            public const string Call_Type = "Call_Type";
            /// <summary>
            /// vendor
            /// </summary>
            public const string Vendor_Name = "Vendor_Name";
            /// <summary>
            /// organization
            /// </summary>
            public const string Organization_Name = "Organization_Name";
            /// <summary>
            /// devicetype
            /// </summary>
            public const string Device_Type = "Device_Type";
            /// <summary>
            /// purchasetracking_number
            /// </summary>
            public const string Purchase_Tracking_Number = "Purchase_Tracking_Number";
            /// <summary>
            /// tariffname
            /// </summary>
            public const string Tariff = "Tariff";
            /// <summary>
            /// totalorginalcost
            /// </summary>
            public const string Total_Amount = "Total_Amount";
            /// <summary>
            /// detailexists
            /// </summary>
            public const string Has_Detail = "Has_Detail";
            /// <summary>
            /// vendorguid
            /// </summary>
            public const string VendorGUID = "VendorGUID";
            /// <summary>
            /// organizationguid
            /// </summary>
            public const string OrganizationGUID = "OrganizationGUID";
            /// <summary>
            /// billedaccountguid
            /// </summary>
            public const string CustomerCodeGUID = "CustomerCodeGUID";
        }
    }
}
