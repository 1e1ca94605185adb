/*
 * Maps one row of the EquipmentServiceAssignedItem table, keyed by a GUID that the constructor
 * generates because the key is not auto-incremented. Two non-nullable GUIDs, BilledAssignmentGUID
 * and EquipmentServiceItemGUID, link the row to other records. The technician, work order, work
 * package and three vendor media import references are optional. Costs, quantity and delete date
 * are nullable; Install_Date is not. Each setter stores its value and passes its exact column name
 * to MarkColumnModified, so a rename must keep the attribute and that string in step.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EquipmentServiceAssignedItem")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceAssignedItem : CairsDBRecord<EquipmentServiceAssignedItem>
    {
        /// <summary>
        /// Running the GUID setter here means a new instance already has GUID passed to
        /// MarkColumnModified before any caller touches it.
        /// </summary>
        public EquipmentServiceAssignedItem()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, so an unassigned link holds the default GUID, not null, and a null check
        /// cannot detect that it was never set.
        /// </summary>
        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _EquipmentServiceItemGUID;
        [Column("EquipmentServiceItemGUID")]
        public System.Guid EquipmentServiceItemGUID
        {
            get { return _EquipmentServiceItemGUID; }
            set { _EquipmentServiceItemGUID = value; MarkColumnModified("EquipmentServiceItemGUID"); }
        }

        /// <summary>
        /// Five free-text slots numbered 1 to 5, each its own column. The class places no rule on
        /// what they contain or on their length.
        /// </summary>
        private string _Item_Miscellaneous_1;
        [Column("Item_Miscellaneous_1")]
        public string Item_Miscellaneous_1
        {
            get { return _Item_Miscellaneous_1; }
            set { _Item_Miscellaneous_1 = value; MarkColumnModified("Item_Miscellaneous_1"); }
        }

        private string _Item_Miscellaneous_2;
        [Column("Item_Miscellaneous_2")]
        public string Item_Miscellaneous_2
        {
            get { return _Item_Miscellaneous_2; }
            set { _Item_Miscellaneous_2 = value; MarkColumnModified("Item_Miscellaneous_2"); }
        }

        private string _Item_Miscellaneous_3;
        [Column("Item_Miscellaneous_3")]
        public string Item_Miscellaneous_3
        {
            get { return _Item_Miscellaneous_3; }
            set { _Item_Miscellaneous_3 = value; MarkColumnModified("Item_Miscellaneous_3"); }
        }

        private string _Item_Miscellaneous_4;
        [Column("Item_Miscellaneous_4")]
        public string Item_Miscellaneous_4
        {
            get { return _Item_Miscellaneous_4; }
            set { _Item_Miscellaneous_4 = value; MarkColumnModified("Item_Miscellaneous_4"); }
        }

        private string _Item_Miscellaneous_5;
        [Column("Item_Miscellaneous_5")]
        public string Item_Miscellaneous_5
        {
            get { return _Item_Miscellaneous_5; }
            set { _Item_Miscellaneous_5 = value; MarkColumnModified("Item_Miscellaneous_5"); }
        }

        /// <summary>
        /// Non-nullable, so an unassigned Install_Date reads DateTime.MinValue. Delete_Date below
        /// is nullable, and null there is distinct from any date.
        /// </summary>
        private System.DateTime _Install_Date;
        [Column("Install_Date")]
        public System.DateTime Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private System.DateTime? _Delete_Date;
        [Column("Delete_Date")]
        public System.DateTime? Delete_Date
        {
            get { return _Delete_Date; }
            set { _Delete_Date = value; MarkColumnModified("Delete_Date"); }
        }

        /// <summary>
        /// Nullable decimals: null is distinct from 0. An Adjusted_One_Time_Cost of null and one of
        /// 0.00 are different column values, and adding null to a cost gives null.
        /// </summary>
        private decimal? _Adjusted_One_Time_Cost;
        [Column("Adjusted_One_Time_Cost")]
        public decimal? Adjusted_One_Time_Cost
        {
            get { return _Adjusted_One_Time_Cost; }
            set { _Adjusted_One_Time_Cost = value; MarkColumnModified("Adjusted_One_Time_Cost"); }
        }

        private decimal? _Adjusted_Recurring_Cost;
        [Column("Adjusted_Recurring_Cost")]
        public decimal? Adjusted_Recurring_Cost
        {
            get { return _Adjusted_Recurring_Cost; }
            set { _Adjusted_Recurring_Cost = value; MarkColumnModified("Adjusted_Recurring_Cost"); }
        }

        /// <summary>
        /// decimal? rather than int, so fractional quantities such as 2.5 can be stored, and null
        /// is allowed.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        /// <summary>
        /// Optional references, each nullable on its own; setting one does not require or clear any
        /// other.
        /// </summary>
        private System.Guid? _TechnicianGUID;
        [Column("TechnicianGUID")]
        public System.Guid? TechnicianGUID
        {
            get { return _TechnicianGUID; }
            set { _TechnicianGUID = value; MarkColumnModified("TechnicianGUID"); }
        }

        /// <summary>
        /// Free text stored as given; it has no tie to TechnicianGUID or the work order references.
        /// </summary>
        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }

        private System.Guid? _WorkOrderGUID;
        [Column("WorkOrderGUID")]
        public System.Guid? WorkOrderGUID
        {
            get { return _WorkOrderGUID; }
            set { _WorkOrderGUID = value; MarkColumnModified("WorkOrderGUID"); }
        }

        private System.Guid? _WorkPackageGUID;
        [Column("WorkPackageGUID")]
        public System.Guid? WorkPackageGUID
        {
            get { return _WorkPackageGUID; }
            set { _WorkPackageGUID = value; MarkColumnModified("WorkPackageGUID"); }
        }

        /// <summary>
        /// The three vendor media import GUIDs are set independently. Nothing here requires the
        /// file or group GUID to be present only when the project GUID is.
        /// </summary>
        private System.Guid? _VendorMediaImportProjectGUID;
        [Column("VendorMediaImportProjectGUID")]
        public System.Guid? VendorMediaImportProjectGUID
        {
            get { return _VendorMediaImportProjectGUID; }
            set { _VendorMediaImportProjectGUID = value; MarkColumnModified("VendorMediaImportProjectGUID"); }
        }

        private System.Guid? _VendorMediaImportPrjFileGUID;
        [Column("VendorMediaImportPrjFileGUID")]
        public System.Guid? VendorMediaImportPrjFileGUID
        {
            get { return _VendorMediaImportPrjFileGUID; }
            set { _VendorMediaImportPrjFileGUID = value; MarkColumnModified("VendorMediaImportPrjFileGUID"); }
        }

        private System.Guid? _VendorMediaImportPrjGroupGUID;
        [Column("VendorMediaImportPrjGroupGUID")]
        public System.Guid? VendorMediaImportPrjGroupGUID
        {
            get { return _VendorMediaImportPrjGroupGUID; }
            set { _VendorMediaImportPrjGroupGUID = value; MarkColumnModified("VendorMediaImportPrjGroupGUID"); }
        }

        /// <summary>
        /// Free-text notes, nullable like the other strings.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// Kept in columns separate from the adjusted costs. This class performs no currency
        /// conversion between the imported and adjusted values.
        /// </summary>
        private decimal? _Imported_Foreign_Currency_One_Time_Cost;
        [Column("Imported_Foreign_Currency_One_Time_Cost")]
        public decimal? Imported_Foreign_Currency_One_Time_Cost
        {
            get { return _Imported_Foreign_Currency_One_Time_Cost; }
            set { _Imported_Foreign_Currency_One_Time_Cost = value; MarkColumnModified("Imported_Foreign_Currency_One_Time_Cost"); }
        }

        private decimal? _Imported_Foreign_Currency_Recurring_Cost;
        [Column("Imported_Foreign_Currency_Recurring_Cost")]
        public decimal? Imported_Foreign_Currency_Recurring_Cost
        {
            get { return _Imported_Foreign_Currency_Recurring_Cost; }
            set { _Imported_Foreign_Currency_Recurring_Cost = value; MarkColumnModified("Imported_Foreign_Currency_Recurring_Cost"); }
        }
    }
}
