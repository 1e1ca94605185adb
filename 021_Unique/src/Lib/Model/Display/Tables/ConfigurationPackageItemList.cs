/*
 * Maps rows of ConfigurationPackageItemList, which carries every column of
 * ConfigurationPackageItem plus costs, an equipment name, an inventory policy code, service and
 * cost-adjustment flags, and part-name and site GUIDs. Unlike the item class it has no PrimaryKey
 * attribute and no constructor, so GUID stays Guid.Empty until it is set. Setters follow the same
 * pattern of storing the value and then calling MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey is declared, so GUID is not marked as this table's key the way it is in the
    /// classes that have a constructor.
    /// </summary>
    [Serializable]
    [TableName("ConfigurationPackageItemList")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfigurationPackageItemList : CairsDBRecord<ConfigurationPackageItemList>
    {
        /// <summary>
        /// Both costs are nullable decimals, so a null cost means no cost was given, which is
        /// different from 0.
        /// </summary>
        private decimal? _Recurring_Cost;
        [Column("Recurring_Cost")]
        public decimal? Recurring_Cost
        {
            get { return _Recurring_Cost; }
            set { _Recurring_Cost = value; MarkColumnModified("Recurring_Cost"); }
        }

        private decimal? _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal? One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }

        /// <summary>
        /// BillableCostTypeGUID and PartNameGUID cannot be null and read Guid.Empty until assigned,
        /// while SiteGUID further down may be null.
        /// </summary>
        private System.Guid _BillableCostTypeGUID;
        [Column("BillableCostTypeGUID")]
        public System.Guid BillableCostTypeGUID
        {
            get { return _BillableCostTypeGUID; }
            set { _BillableCostTypeGUID = value; MarkColumnModified("BillableCostTypeGUID"); }
        }

        private string _Equipment_Name;
        [Column("Equipment_Name")]
        public string Equipment_Name
        {
            get { return _Equipment_Name; }
            set { _Equipment_Name = value; MarkColumnModified("Equipment_Name"); }
        }

        /// <summary>
        /// Inventory_Policy is a byte code from 0 to 255 that starts at 0. Is_Service_Type and
        /// Allow_Cost_Adjustment are plain bools that start false.
        /// </summary>
        private byte _Inventory_Policy;
        [Column("Inventory_Policy")]
        public byte Inventory_Policy
        {
            get { return _Inventory_Policy; }
            set { _Inventory_Policy = value; MarkColumnModified("Inventory_Policy"); }
        }

        private bool _Is_Service_Type;
        [Column("Is_Service_Type")]
        public bool Is_Service_Type
        {
            get { return _Is_Service_Type; }
            set { _Is_Service_Type = value; MarkColumnModified("Is_Service_Type"); }
        }

        private bool _Allow_Cost_Adjustment;
        [Column("Allow_Cost_Adjustment")]
        public bool Allow_Cost_Adjustment
        {
            get { return _Allow_Cost_Adjustment; }
            set { _Allow_Cost_Adjustment = value; MarkColumnModified("Allow_Cost_Adjustment"); }
        }

        private System.Guid _PartNameGUID;
        [Column("PartNameGUID")]
        public System.Guid PartNameGUID
        {
            get { return _PartNameGUID; }
            set { _PartNameGUID = value; MarkColumnModified("PartNameGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// With no constructor, this GUID is Guid.Empty on a new instance, and its setter has not
        /// yet called MarkColumnModified.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// From here down, the columns and types match ConfigurationPackageItem one for one:
        /// PackageGUID, EquipmentServiceMainGUID, an optional EquipmentServiceItemGUID, a decimal
        /// Quantity_Needed and a short Sort_Position. Changing a type in one class without the
        /// other leaves the two mappings out of step.
        /// </summary>
        private System.Guid _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }

        private System.Guid _EquipmentServiceMainGUID;
        [Column("EquipmentServiceMainGUID")]
        public System.Guid EquipmentServiceMainGUID
        {
            get { return _EquipmentServiceMainGUID; }
            set { _EquipmentServiceMainGUID = value; MarkColumnModified("EquipmentServiceMainGUID"); }
        }

        private System.Guid? _EquipmentServiceItemGUID;
        [Column("EquipmentServiceItemGUID")]
        public System.Guid? EquipmentServiceItemGUID
        {
            get { return _EquipmentServiceItemGUID; }
            set { _EquipmentServiceItemGUID = value; MarkColumnModified("EquipmentServiceItemGUID"); }
        }

        private decimal? _Quantity_Needed;
        [Column("Quantity_Needed")]
        public decimal? Quantity_Needed
        {
            get { return _Quantity_Needed; }
            set { _Quantity_Needed = value; MarkColumnModified("Quantity_Needed"); }
        }

        private short? _Sort_Position;
        [Column("Sort_Position")]
        public short? Sort_Position
        {
            get { return _Sort_Position; }
            set { _Sort_Position = value; MarkColumnModified("Sort_Position"); }
        }
    }
}
