/*
 * Names the PortalInventoryDSNPhones table and its 27 columns, a GUID, a telephone number, four
 * GUID links, a customer code and twenty numbered Set_Misc columns, all repeated in Fields in
 * declaration order.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalInventoryDSNPhone
{
    /// <summary>
    /// The table string ends in a plural s that the class name does not, so the two are not
    /// interchangeable.
    /// </summary>
    public const string TableName = "PortalInventoryDSNPhones";
    /// <summary>
    /// Seven named columns come first, so Set_Misc_1 is at index 7 and Set_Misc_20 at index 26, the
    /// last; reordering the Field block does not reorder this array.
    /// </summary>
    public static readonly string[] Fields =
    {
        Field.GUID,
        Field.Telephone_Number,
        Field.SiteGUID,
        Field.OrganizationGUID,
        Field.BillingAccountGUID,
        Field.CustomerCodeGUID,
        Field.Customer_Code,
        Field.Set_Misc_1,
        Field.Set_Misc_2,
        Field.Set_Misc_3,
        Field.Set_Misc_4,
        Field.Set_Misc_5,
        Field.Set_Misc_6,
        Field.Set_Misc_7,
        Field.Set_Misc_8,
        Field.Set_Misc_9,
        Field.Set_Misc_10,
        Field.Set_Misc_11,
        Field.Set_Misc_12,
        Field.Set_Misc_13,
        Field.Set_Misc_14,
        Field.Set_Misc_15,
        Field.Set_Misc_16,
        Field.Set_Misc_17,
        Field.Set_Misc_18,
        Field.Set_Misc_19,
        Field.Set_Misc_20
    };

    /// <summary>
    /// All values are const, so readers get them copied in at compile time.
    /// </summary>
    public static class Field
    {
        public const string GUID = "GUID";
        public const string Telephone_Number = "Telephone_Number";
        public const string SiteGUID = "SiteGUID";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string BillingAccountGUID = "BillingAccountGUID";
        public const string CustomerCodeGUID = "CustomerCodeGUID";
        public const string Customer_Code = "Customer_Code";
        /// <summary>
        /// Set_Misc_1 through Set_Misc_20 are numbered without a gap and each value matches its
        /// identifier.
        /// </summary>
        public const string Set_Misc_1 = "Set_Misc_1";
        public const string Set_Misc_2 = "Set_Misc_2";
        public const string Set_Misc_3 = "Set_Misc_3";
        public const string Set_Misc_4 = "Set_Misc_4";
        public const string Set_Misc_5 = "Set_Misc_5";
        public const string Set_Misc_6 = "Set_Misc_6";
        public const string Set_Misc_7 = "Set_Misc_7";
        public const string Set_Misc_8 = "Set_Misc_8";
        public const string Set_Misc_9 = "Set_Misc_9";
        public const string Set_Misc_10 = "Set_Misc_10";
        public const string Set_Misc_11 = "Set_Misc_11";
        public const string Set_Misc_12 = "Set_Misc_12";
        public const string Set_Misc_13 = "Set_Misc_13";
        public const string Set_Misc_14 = "Set_Misc_14";
        public const string Set_Misc_15 = "Set_Misc_15";
        public const string Set_Misc_16 = "Set_Misc_16";
        public const string Set_Misc_17 = "Set_Misc_17";
        public const string Set_Misc_18 = "Set_Misc_18";
        public const string Set_Misc_19 = "Set_Misc_19";
        public const string Set_Misc_20 = "Set_Misc_20";
    }
}
