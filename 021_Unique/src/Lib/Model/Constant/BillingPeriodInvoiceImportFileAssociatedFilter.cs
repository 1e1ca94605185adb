namespace Unique.Lib.Model.Constant
{
    /// <summary>
    /// Billing Period Invoice Import File Associated Filter
    /// </summary>    
    public static class BillingPeriodInvoiceImportFileAssociatedFilter
    {
        /// <summary>
        /// Database Table name
        /// </summary>
        public const string TableName = "BillingPeriodInvoiceImportFileAssociatedFilters";

        /// <summary>
        /// Database Table field list
        /// </summary>
        public static readonly string[] Fields = {
            /* 0*/ Field.GUID,
            /* 1*/ Field.BillingPeriodInvoiceImportFileGUID,
            /* 2*/ Field.FilterType,
            /* 3*/ Field.AssociatedGUID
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
            /// billingperiodvendormediaimportfileguid
            /// </summary>
            public const string BillingPeriodInvoiceImportFileGUID = "BillingPeriodInvoiceImportFileGUID";
            /// <summary>
            /// filtertype
            /// </summary>
            public const string FilterType = "FilterType";
            /// <summary>
            /// associatedguid
            /// </summary>
            public const string AssociatedGUID = "AssociatedGUID";
        }
    }
}
