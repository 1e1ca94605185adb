/*
 * Names the EquipmentServiceMainDropdown table and its six columns as string constants; Fields and
 * Field hold the same names in the same order.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceMainDropdown
    {
        public const string TableName = @"EquipmentServiceMainDropdown";
        /// <summary>
        /// Same six names as EquipmentServiceMainDropdownDynamic; only TableName differs between
        /// the two.
        /// </summary>
        public static readonly string[] Fields = new string[] { "GUID", "Equipment_Name", "Part_Name", "BilledAssignmentGUID", "One_Time_Cost", "Recurring_Cost" };

        public static class Field
        {
            public const string GUID = @"GUID";
            public const string Equipment_Name = @"Equipment_Name";
            public const string Part_Name = @"Part_Name";
            public const string BilledAssignmentGUID = @"BilledAssignmentGUID";
            public const string One_Time_Cost = @"One_Time_Cost";
            public const string Recurring_Cost = @"Recurring_Cost";

        }
    }
}
