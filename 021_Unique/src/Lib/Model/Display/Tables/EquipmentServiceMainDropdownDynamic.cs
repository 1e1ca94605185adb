/*
 * Maps the EquipmentServiceMainDropdownDynamic source onto the same six columns, with the same
 * types, as EquipmentServiceMainDropdown; only the class and table names differ.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The base is a separate generic instantiation,
    /// CairsDBRecord&lt;EquipmentServiceMainDropdownDynamic&gt;, so any static state in that base
    /// is kept apart from the other dropdown class.
    /// </summary>
    [Serializable]
    [TableName("EquipmentServiceMainDropdownDynamic")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceMainDropdownDynamic : CairsDBRecord<EquipmentServiceMainDropdownDynamic>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Equipment_Name;
        [Column("Equipment_Name")]
        public string Equipment_Name
        {
            get { return _Equipment_Name; }
            set { _Equipment_Name = value; MarkColumnModified("Equipment_Name"); }
        }

        private string _Part_Name;
        [Column("Part_Name")]
        public string Part_Name
        {
            get { return _Part_Name; }
            set { _Part_Name = value; MarkColumnModified("Part_Name"); }
        }

        /// <summary>
        /// BilledAssignmentGUID is a non-nullable Guid, while both cost columns below are decimal?
        /// and can be null.
        /// </summary>
        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private decimal? _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal? One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }

        /// <summary>
        /// A null Recurring_Cost differs from 0: adding it to a One_Time_Cost of 12 gives null, not
        /// 12.
        /// </summary>
        private decimal? _Recurring_Cost;
        [Column("Recurring_Cost")]
        public decimal? Recurring_Cost
        {
            get { return _Recurring_Cost; }
            set { _Recurring_Cost = value; MarkColumnModified("Recurring_Cost"); }
        }
    }
}
