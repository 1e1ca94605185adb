namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Period Imported Transfer
    /// </summary>    
    public static class BillingPeriodImportedTransfer
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingPeriodImportedTransfer";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.BillingRunGUID,
            /* 2*/ Field.OriginalChargeGUID,
            /* 3*/ Field.Item_Number_or_Name,
            /* 4*/ Field.Call_Type,
            /* 5*/ Field.Cost,
            /* 6*/ Field.Foreign_Currency_Cost,
            /* 7*/ Field.Charge_Date_and_Time,
            /* 8*/ Field.Called_Number,
            /* 9*/ Field.Auth_Code,
            /* 10*/ Field.Country,
            /* 11*/ Field.State,
            /* 12*/ Field.City,
            /* 13*/ Field.Duration_In_Seconds,
            /* 14*/ Field.Data_Usage_In_KB,
            /* 15*/ Field.Vendor_Charge_Miscellaneous_1,
            /* 16*/ Field.Vendor_Charge_Miscellaneous_2,
            /* 17*/ Field.Vendor_Charge_Miscellaneous_3,
            /* 18*/ Field.Vendor_Charge_Miscellaneous_4,
            /* 19*/ Field.Vendor_Charge_Miscellaneous_5,
            /* 20*/ Field.Vendor_Charge_Miscellaneous_6,
            /* 21*/ Field.Vendor_Charge_Miscellaneous_7,
            /* 22*/ Field.Vendor_Charge_Miscellaneous_8,
            /* 23*/ Field.Vendor_Charge_Miscellaneous_9,
            /* 24*/ Field.Vendor_Charge_Miscellaneous_10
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
            /// originalchargeguid
            /// </summary>
            public const string OriginalChargeGUID = "OriginalChargeGUID";
            /// <summary>
            /// service
            /// </summary>
            public const string Item_Number_or_Name = "Item_Number_or_Name";
            /// <summary>
            /// call_type
            /// </summary>
            public const string Call_Type = "Call_Type";
            /// <summary>
            /// cost
            /// </summary>
            public const string Cost = "Cost";
            /// <summary>
            /// originalcost
            /// </summary>
            public const string Foreign_Currency_Cost = "Foreign_Currency_Cost";
            /// <summary>
            /// call_date_and_time
            /// </summary>
            public const string Charge_Date_and_Time = "Charge_Date_and_Time";
            /// <summary>
            /// calldialed
            /// </summary>
            public const string Called_Number = "Called_Number";
            /// <summary>
            /// authorization_code
            /// </summary>
            public const string Auth_Code = "Auth_Code";
            /// <summary>
            /// country
            /// </summary>
            public const string Country = "Country";
            /// <summary>
            /// state
            /// </summary>
            public const string State = "State";
            /// <summary>
            /// city
            /// </summary>
            public const string City = "City";
            /// <summary>
            /// duration
            /// </summary>
            public const string Duration_In_Seconds = "Duration_In_Seconds";
            /// <summary>
            /// datausage
            /// </summary>
            public const string Data_Usage_In_KB = "Data_Usage_In_KB";
            /// <summary>
            /// miscellaneous_1
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_1 = "Vendor_Charge_Miscellaneous_1";
            /// <summary>
            /// miscellaneous_2
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_2 = "Vendor_Charge_Miscellaneous_2";
            /// <summary>
            /// miscellaneous_3
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_3 = "Vendor_Charge_Miscellaneous_3";
            /// <summary>
            /// miscellaneous_4
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_4 = "Vendor_Charge_Miscellaneous_4";
            /// <summary>
            /// miscellaneous_5
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_5 = "Vendor_Charge_Miscellaneous_5";
            /// <summary>
            /// miscellaneous_6
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_6 = "Vendor_Charge_Miscellaneous_6";
            /// <summary>
            /// miscellaneous_7
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_7 = "Vendor_Charge_Miscellaneous_7";
            /// <summary>
            /// miscellaneous_8
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_8 = "Vendor_Charge_Miscellaneous_8";
            /// <summary>
            /// miscellaneous_9
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_9 = "Vendor_Charge_Miscellaneous_9";
            /// <summary>
            /// miscellaneous_10
            /// </summary>
            public const string Vendor_Charge_Miscellaneous_10 = "Vendor_Charge_Miscellaneous_10";
        }
    }
}
