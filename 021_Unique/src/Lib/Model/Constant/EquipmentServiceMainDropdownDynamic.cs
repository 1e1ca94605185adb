/*
 * Names the EquipmentServiceMainDropdownDynamic table and its six columns, which match
 * EquipmentServiceMainDropdown name for name and in order; only TableName tells them apart.
 */
#region


#endregion

namespace Unique.Lib.Model.Constant
{
    public static class EquipmentServiceMainDropdownDynamic
    {
        /// <summary>
        /// The only value in this class that differs from EquipmentServiceMainDropdown.
        /// </summary>
        public const string TableName = @"EquipmentServiceMainDropdownDynamic";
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
