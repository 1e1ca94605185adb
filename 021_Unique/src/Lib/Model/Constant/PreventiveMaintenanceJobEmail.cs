/*
 * Names the PreventiveMaintenanceJobEmail table and its eleven columns. The table string has a tbl
 * prefix that the class name lacks, and the job reference column is
 * PreventiveMaintenanceJobMainGUID, not the PreventiveMaintenanceJobGUID used by the other job
 * tables, so joins written for those tables cannot reuse that column name here.
 */
namespace Unique.Lib.Model.Constant
{
    public static class PreventiveMaintenanceJobEmail
    {
        public const string TableName = "tblPreventiveMaintenanceJobEmail";

        /// <summary>
        /// Eleven entries in Field order: GUID, the job reference, four contact columns and five
        /// misc columns.
        /// </summary>
        public static readonly string[] Fields = new string[]
        {
            "GUID", "PreventiveMaintenanceJobMainGUID", "Contact_Name", "Email_Address",
            "Contact_Primary_Number", "Contact_Alternate_Number",
            "Preventive_Maintenance_Job_Email_Misc_1", "Preventive_Maintenance_Job_Email_Misc_2",
            "Preventive_Maintenance_Job_Email_Misc_3", "Preventive_Maintenance_Job_Email_Misc_4",
            "Preventive_Maintenance_Job_Email_Misc_5"
        };

        public static class Field
        {
            public const string GUID = "GUID";
            public const string PreventiveMaintenanceJobMainGUID = "PreventiveMaintenanceJobMainGUID";
            public const string Contact_Name = "Contact_Name";
            /// <summary>
            /// Written with a lowercase m, so this constant and EMail_Address in the AS5300 set are
            /// different strings.
            /// </summary>
            public const string Email_Address = "Email_Address";
            public const string Contact_Primary_Number = "Contact_Primary_Number";
            public const string Contact_Alternate_Number = "Contact_Alternate_Number";
            public const string Preventive_Maintenance_Job_Email_Misc_1 = "Preventive_Maintenance_Job_Email_Misc_1";
            public const string Preventive_Maintenance_Job_Email_Misc_2 = "Preventive_Maintenance_Job_Email_Misc_2";
            public const string Preventive_Maintenance_Job_Email_Misc_3 = "Preventive_Maintenance_Job_Email_Misc_3";
            public const string Preventive_Maintenance_Job_Email_Misc_4 = "Preventive_Maintenance_Job_Email_Misc_4";
            public const string Preventive_Maintenance_Job_Email_Misc_5 = "Preventive_Maintenance_Job_Email_Misc_5";
        }
    }
}
