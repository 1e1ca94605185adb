/*
 * Maps rows of EquipmentAndServicesBelowMediumSafetyStock into eleven columns: item and part
 * names, warehouse, site name and optional site GUID, medium and low safety stock levels, total
 * available quantity, a service flag and a type string. The definition repeats
 * EquipmentAndServicesBelowLowSafetyStock and EquipmentAndServicesByTotalAvailable exactly, apart
 * from the table name, and the three are edited separately. No key or constructor is declared.
 * Each setter stores its value and then passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EquipmentAndServicesBelowMediumSafetyStock")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentAndServicesBelowMediumSafetyStock : CairsDBRecord<EquipmentAndServicesBelowMediumSafetyStock>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Equipment_or_Service_Name;
        /// <summary>
        /// Column names differ only in letter case from Equipment_Or_Service_Type below, and each
        /// attribute string must keep its own spelling.
        /// </summary>
        [Column("Equipment_or_Service_Name")]
        public string Equipment_or_Service_Name
        {
            get { return _Equipment_or_Service_Name; }
            set { _Equipment_or_Service_Name = value; MarkColumnModified("Equipment_or_Service_Name"); }
        }

        private string _Part_Name;
        [Column("Part_Name")]
        public string Part_Name
        {
            get { return _Part_Name; }
            set { _Part_Name = value; MarkColumnModified("Part_Name"); }
        }

        private string _Warehouse_Name;
        [Column("Warehouse_Name")]
        public string Warehouse_Name
        {
            get { return _Warehouse_Name; }
            set { _Warehouse_Name = value; MarkColumnModified("Warehouse_Name"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// Nullable, so a row without a site GUID maps to null while Site may still hold text.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Both thresholds and the total are decimal?. With a Medium_Safety_Stock_Level of 10 and a
        /// Total_Quantity_Available of 7.5, the comparison Total &lt; Medium is true. If either
        /// value is null, the lifted comparison is false.
        /// </summary>
        private decimal? _Medium_Safety_Stock_Level;
        [Column("Medium_Safety_Stock_Level")]
        public decimal? Medium_Safety_Stock_Level
        {
            get { return _Medium_Safety_Stock_Level; }
            set { _Medium_Safety_Stock_Level = value; MarkColumnModified("Medium_Safety_Stock_Level"); }
        }

        private decimal? _Low_Safety_Stock_Level;
        [Column("Low_Safety_Stock_Level")]
        public decimal? Low_Safety_Stock_Level
        {
            get { return _Low_Safety_Stock_Level; }
            set { _Low_Safety_Stock_Level = value; MarkColumnModified("Low_Safety_Stock_Level"); }
        }

        private decimal? _Total_Quantity_Available;
        [Column("Total_Quantity_Available")]
        public decimal? Total_Quantity_Available
        {
            get { return _Total_Quantity_Available; }
            set { _Total_Quantity_Available = value; MarkColumnModified("Total_Quantity_Available"); }
        }

        /// <summary>
        /// Non-nullable, so it defaults to false when never assigned, and a NULL column cannot be
        /// represented.
        /// </summary>
        private bool _Is_Service_Type;
        [Column("Is_Service_Type")]
        public bool Is_Service_Type
        {
            get { return _Is_Service_Type; }
            set { _Is_Service_Type = value; MarkColumnModified("Is_Service_Type"); }
        }

        /// <summary>
        /// Free text held independently of Is_Service_Type; nothing here keeps the two in
        /// agreement.
        /// </summary>
        private string _Equipment_Or_Service_Type;
        [Column("Equipment_Or_Service_Type")]
        public string Equipment_Or_Service_Type
        {
            get { return _Equipment_Or_Service_Type; }
            set { _Equipment_Or_Service_Type = value; MarkColumnModified("Equipment_Or_Service_Type"); }
        }
    }
}
