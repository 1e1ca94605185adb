/*
 * Names the PortalInventoryCellPhone table and its 43 columns as string constants, and lists all
 * of them in the Fields array in the order they are declared in Field. Columns cover identity and
 * device data, GUID links to site, cell phone type, organization, subscriber, customer code and
 * billing account, fifteen numbered misc slots, five numbered date slots, and a billing start and
 * end date.
 */
namespace Unique.Lib.Model.Constant;

public static class PortalInventoryCellPhone
{
    public const string TableName = "PortalInventoryCellPhone";
    /// <summary>
    /// Position in this array follows declaration order: with 43 entries, Cell_Misc_1 is at index
    /// 18 and Cell_Date_1 at index 33, so inserting a column shifts every later index. The array is
    /// shared and only its reference is readonly.
    /// </summary>
    public static readonly string[] Fields =
    {
        Field.GUID,
        Field.Telephone_Number,
        Field.SiteGUID,
        Field.CellPhoneTypeGUID,
        Field.Sim_Number,
        Field.PIN_Number,
        Field.Vendor,
        Field.Service_Provider,
        Field.Publishing_Option,
        Field.OrganizationGUID,
        Field.SubscriberGUID,
        Field.End_User,
        Field.Job_Title,
        Field.Order_Number,
        Field.Purchase_Order_Number,
        Field.Cell_Phone_Install_Date,
        Field.Purchase_Tracking_Number,
        Field.Tariff,
        Field.Cell_Misc_1,
        Field.Cell_Misc_2,
        Field.Cell_Misc_3,
        Field.Cell_Misc_4,
        Field.Cell_Misc_5,
        Field.Cell_Misc_6,
        Field.Cell_Misc_7,
        Field.Cell_Misc_8,
        Field.Cell_Misc_9,
        Field.Cell_Misc_10,
        Field.Cell_Misc_11,
        Field.Cell_Misc_12,
        Field.Cell_Misc_13,
        Field.Cell_Misc_14,
        Field.Cell_Misc_15,
        Field.Cell_Date_1,
        Field.Cell_Date_2,
        Field.Cell_Date_3,
        Field.Cell_Date_4,
        Field.Cell_Date_5,
        Field.Billing_Start_Date,
        Field.Billing_End_Date,
        Field.CustomerCodeGUID,
        Field.BillingAccountGUID,
        Field.Customer_Code
    };

    /// <summary>
    /// Each constant's value equals its identifier letter for letter, including mixed casing such
    /// as PIN_Number and Sim_Number; as const members they are copied into the code that reads them
    /// at compile time.
    /// </summary>
    public static class Field
    {
        public const string GUID = "GUID";
        public const string Telephone_Number = "Telephone_Number";
        public const string SiteGUID = "SiteGUID";
        public const string CellPhoneTypeGUID = "CellPhoneTypeGUID";
        public const string Sim_Number = "Sim_Number";
        public const string PIN_Number = "PIN_Number";
        public const string Vendor = "Vendor";
        public const string Service_Provider = "Service_Provider";
        public const string Publishing_Option = "Publishing_Option";
        public const string OrganizationGUID = "OrganizationGUID";
        public const string SubscriberGUID = "SubscriberGUID";
        public const string End_User = "End_User";
        public const string Job_Title = "Job_Title";
        public const string Order_Number = "Order_Number";
        public const string Purchase_Order_Number = "Purchase_Order_Number";
        public const string Cell_Phone_Install_Date = "Cell_Phone_Install_Date";
        public const string Purchase_Tracking_Number = "Purchase_Tracking_Number";
        public const string Tariff = "Tariff";
        /// <summary>
        /// The misc columns are numbered 1 through 15 with no gaps, and the date columns below run
        /// 1 through 5.
        /// </summary>
        public const string Cell_Misc_1 = "Cell_Misc_1";
        public const string Cell_Misc_2 = "Cell_Misc_2";
        public const string Cell_Misc_3 = "Cell_Misc_3";
        public const string Cell_Misc_4 = "Cell_Misc_4";
        public const string Cell_Misc_5 = "Cell_Misc_5";
        public const string Cell_Misc_6 = "Cell_Misc_6";
        public const string Cell_Misc_7 = "Cell_Misc_7";
        public const string Cell_Misc_8 = "Cell_Misc_8";
        public const string Cell_Misc_9 = "Cell_Misc_9";
        public const string Cell_Misc_10 = "Cell_Misc_10";
        public const string Cell_Misc_11 = "Cell_Misc_11";
        public const string Cell_Misc_12 = "Cell_Misc_12";
        public const string Cell_Misc_13 = "Cell_Misc_13";
        public const string Cell_Misc_14 = "Cell_Misc_14";
        public const string Cell_Misc_15 = "Cell_Misc_15";
        public const string Cell_Date_1 = "Cell_Date_1";
        public const string Cell_Date_2 = "Cell_Date_2";
        public const string Cell_Date_3 = "Cell_Date_3";
        public const string Cell_Date_4 = "Cell_Date_4";
        public const string Cell_Date_5 = "Cell_Date_5";
        /// <summary>
        /// Billing_Start_Date and Billing_End_Date follow the five numbered Cell_Date columns in
        /// both lists, ahead of the customer code and billing account columns.
        /// </summary>
        public const string Billing_Start_Date = "Billing_Start_Date";
        public const string Billing_End_Date = "Billing_End_Date";
        public const string CustomerCodeGUID = "CustomerCodeGUID";
        public const string BillingAccountGUID = "BillingAccountGUID";
        public const string Customer_Code = "Customer_Code";
    }
}
