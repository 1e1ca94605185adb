/*
 * Holds the table name and twenty-one column names for preventive maintenance job authorization
 * codes; the table string is the plural PreventiveMaintenanceJobAuthCodes, so it cannot be derived
 * from the class name.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobAuthCode
    {
        public const string TableName = "PreventiveMaintenanceJobAuthCodes";

        /// <summary>
        /// Twenty-one entries in Field order: two keys, Organization_Name and Switch_Name, five
        /// columns from ClassOfService to BillingAccount, five from First_Name to Expiration_Date,
        /// five Miscellaneous columns and the two switch columns, giving 2 + 2 + 5 + 5 + 5 + 2 =
        /// 21.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobGUID", "Organization_Name", "Switch_Name",
            "ClassOfService", "ClassOfRestriction", "SwitchCOS", "SwitchCOR", "BillingAccount",
            "First_Name", "Last_Name", "Authorization_Code", "Months_Before_Reuse", "Expiration_Date",
            "Miscellaneous_1", "Miscellaneous_2", "Miscellaneous_3", "Miscellaneous_4", "Miscellaneous_5",
            "Sent_To_Switch", "Withdraw_From_Switch"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobGUID = "PreventiveMaintenanceJobGUID";
            public const string Organization_Name = "Organization_Name";
            public const string Switch_Name = "Switch_Name";
            /// <summary>
            /// This name and the next four, through BillingAccount, are joined PascalCase with no
            /// underscores, unlike most columns here, so they must be matched exactly as written.
            /// </summary>
            public const string ClassOfService = "ClassOfService";
            public const string ClassOfRestriction = "ClassOfRestriction";
            public const string SwitchCOS = "SwitchCOS";
            public const string SwitchCOR = "SwitchCOR";
            public const string BillingAccount = "BillingAccount";
            public const string First_Name = "First_Name";
            public const string Last_Name = "Last_Name";
            public const string Authorization_Code = "Authorization_Code";
            public const string Months_Before_Reuse = "Months_Before_Reuse";
            public const string Expiration_Date = "Expiration_Date";
            public const string Miscellaneous_1 = "Miscellaneous_1";
            public const string Miscellaneous_2 = "Miscellaneous_2";
            public const string Miscellaneous_3 = "Miscellaneous_3";
            public const string Miscellaneous_4 = "Miscellaneous_4";
            public const string Miscellaneous_5 = "Miscellaneous_5";
            public const string Sent_To_Switch = "Sent_To_Switch";
            public const string Withdraw_From_Switch = "Withdraw_From_Switch";
        }
    }
}
