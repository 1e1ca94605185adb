/*
 * Maps a BilledAssignmentCallsBySiteOrganizationAndExtension row. It has the same columns as the
 * site-and-organization record plus a Directory_Number, so totals are held per billed history,
 * site, organization, extension, call type and type of service. The row's GUID is the primary key
 * and gets a new value in the constructor. Setters store the value and then pass the matching
 * column name to MarkColumnModified. As in the sibling records, nullable columns separate absent
 * values from zero.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentCallsBySiteOrganizationAndExtension")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentCallsBySiteOrganizationAndExtension : CairsDBRecord<BilledAssignmentCallsBySiteOrganizationAndExtension>
    {
        public BilledAssignmentCallsBySiteOrganizationAndExtension()
        {
            // AutoIncrement is false, so the key is created here. None of the grouping columns or
            // BilledHistoryGUID are assigned.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// Site and organization may each be null independently.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrgGUID;
        [Column("OrgGUID")]
        public System.Guid? OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }

        /// <summary>
        /// The extension is kept as a string, so its digits and formatting are stored as given.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        /// <summary>
        /// TypeOfServiceGUID is nullable, while Call_Type is a string. Either can be missing
        /// without affecting the other.
        /// </summary>
        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        /// <summary>
        /// Total_Cost and Mission_Funded_Cost are non-nullable decimals, so they always hold exact
        /// values.
        /// </summary>
        private decimal _Total_Cost;
        [Column("Total_Cost")]
        public decimal Total_Cost
        {
            get { return _Total_Cost; }
            set { _Total_Cost = value; MarkColumnModified("Total_Cost"); }
        }

        /// <summary>
        /// Call_Count and Total_Minutes are nullable. Total_Minutes is a double that can hold
        /// fractional minutes.
        /// </summary>
        private int? _Call_Count;
        [Column("Call_Count")]
        public int? Call_Count
        {
            get { return _Call_Count; }
            set { _Call_Count = value; MarkColumnModified("Call_Count"); }
        }

        private double? _Total_Minutes;
        [Column("Total_Minutes")]
        public double? Total_Minutes
        {
            get { return _Total_Minutes; }
            set { _Total_Minutes = value; MarkColumnModified("Total_Minutes"); }
        }

        private decimal _Mission_Funded_Cost;
        [Column("Mission_Funded_Cost")]
        public decimal Mission_Funded_Cost
        {
            get { return _Mission_Funded_Cost; }
            set { _Mission_Funded_Cost = value; MarkColumnModified("Mission_Funded_Cost"); }
        }
    }
}
