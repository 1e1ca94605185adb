/*
 * Flattens a template column's settings, its billable cost GUIDs, an optional row filter and an
 * alternate mapping (the AltMap_ fields) into one record. The filter fields match
 * VendorMediaImportTemplateRowFilter by name but are nullable here, so a row can carry no filter
 * data. No primary key is declared, and each setter passes its column name to MarkColumnModified
 * after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorMediaImportTemplateList")]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportTemplateList : CairsDBRecord<VendorMediaImportTemplateList>
    {
        /// <summary>
        /// GUID and Template_ColumnGUID are both non-nullable, so unset values read Guid.Empty
        /// rather than null.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _Template_ColumnGUID;
        [Column("Template_ColumnGUID")]
        public System.Guid Template_ColumnGUID
        {
            get { return _Template_ColumnGUID; }
            set { _Template_ColumnGUID = value; MarkColumnModified("Template_ColumnGUID"); }
        }

        /// <summary>
        /// Import_Column_Index is non-nullable while AltMap_Column_Index below is short?, so only
        /// the alternate index can be absent. Both must fall between -32768 and 32767.
        /// </summary>
        private short _Import_Column_Index;
        [Column("Import_Column_Index")]
        public short Import_Column_Index
        {
            get { return _Import_Column_Index; }
            set { _Import_Column_Index = value; MarkColumnModified("Import_Column_Index"); }
        }

        private string _Import_Column_Name;
        [Column("Import_Column_Name")]
        public string Import_Column_Name
        {
            get { return _Import_Column_Name; }
            set { _Import_Column_Name = value; MarkColumnModified("Import_Column_Name"); }
        }

        private string _Related_Column_Name;
        [Column("Related_Column_Name")]
        public string Related_Column_Name
        {
            get { return _Related_Column_Name; }
            set { _Related_Column_Name = value; MarkColumnModified("Related_Column_Name"); }
        }

        /// <summary>
        /// BillableCostTypeGUID, BillableCostGUID and BillableItemGUID are independent nullable
        /// GUIDs. The AltMap_ fields below repeat the same three for the alternate mapping.
        /// </summary>
        private System.Guid? _BillableCostTypeGUID;
        [Column("BillableCostTypeGUID")]
        public System.Guid? BillableCostTypeGUID
        {
            get { return _BillableCostTypeGUID; }
            set { _BillableCostTypeGUID = value; MarkColumnModified("BillableCostTypeGUID"); }
        }

        private System.Guid? _BillableCostGUID;
        [Column("BillableCostGUID")]
        public System.Guid? BillableCostGUID
        {
            get { return _BillableCostGUID; }
            set { _BillableCostGUID = value; MarkColumnModified("BillableCostGUID"); }
        }

        private System.Guid? _BillableItemGUID;
        [Column("BillableItemGUID")]
        public System.Guid? BillableItemGUID
        {
            get { return _BillableItemGUID; }
            set { _BillableItemGUID = value; MarkColumnModified("BillableItemGUID"); }
        }

        private string _Mask;
        [Column("Mask")]
        public string Mask
        {
            get { return _Mask; }
            set { _Mask = value; MarkColumnModified("Mask"); }
        }

        private string _Alternate_Name;
        [Column("Alternate_Name")]
        public string Alternate_Name
        {
            get { return _Alternate_Name; }
            set { _Alternate_Name = value; MarkColumnModified("Alternate_Name"); }
        }

        /// <summary>
        /// Row_FilterGUID and each filter column after it are nullable, so code reading a row must
        /// handle null in every one of them rather than assume a filter is present.
        /// </summary>
        private System.Guid? _Row_FilterGUID;
        [Column("Row_FilterGUID")]
        public System.Guid? Row_FilterGUID
        {
            get { return _Row_FilterGUID; }
            set { _Row_FilterGUID = value; MarkColumnModified("Row_FilterGUID"); }
        }

        /// <summary>
        /// Search_Type is byte? here but a plain byte on VendorMediaImportTemplateRowFilter. Check
        /// for null before converting, because (byte)Search_Type throws InvalidOperationException
        /// when the value is null.
        /// </summary>
        private byte? _Search_Type;
        [Column("Search_Type")]
        public byte? Search_Type
        {
            get { return _Search_Type; }
            set { _Search_Type = value; MarkColumnModified("Search_Type"); }
        }

        /// <summary>
        /// Value and End_Value are plain strings. Nothing here parses or compares them, so "10" and
        /// "9" are handled only as text.
        /// </summary>
        private string _Value;
        [Column("Value")]
        public string Value
        {
            get { return _Value; }
            set { _Value = value; MarkColumnModified("Value"); }
        }

        private string _End_Value;
        [Column("End_Value")]
        public string End_Value
        {
            get { return _End_Value; }
            set { _End_Value = value; MarkColumnModified("End_Value"); }
        }

        /// <summary>
        /// Exclude_Matches is bool? here, giving three states (null, true and false). The row
        /// filter record stores it as a plain bool.
        /// </summary>
        private bool? _Exclude_Matches;
        [Column("Exclude_Matches")]
        public bool? Exclude_Matches
        {
            get { return _Exclude_Matches; }
            set { _Exclude_Matches = value; MarkColumnModified("Exclude_Matches"); }
        }

        /// <summary>
        /// Order_Of_Execution is short? both here and on the row filter. Null is not the same as 0,
        /// and this class does not sort by it.
        /// </summary>
        private short? _Order_Of_Execution;
        [Column("Order_Of_Execution")]
        public short? Order_Of_Execution
        {
            get { return _Order_Of_Execution; }
            set { _Order_Of_Execution = value; MarkColumnModified("Order_Of_Execution"); }
        }

        /// <summary>
        /// AltMap_TemplateColumnGUID and the other AltMap_ columns are all nullable, so a row with
        /// no alternate mapping reads null in each.
        /// </summary>
        private System.Guid? _AltMap_TemplateColumnGUID;
        [Column("AltMap_TemplateColumnGUID")]
        public System.Guid? AltMap_TemplateColumnGUID
        {
            get { return _AltMap_TemplateColumnGUID; }
            set { _AltMap_TemplateColumnGUID = value; MarkColumnModified("AltMap_TemplateColumnGUID"); }
        }

        /// <summary>
        /// The column string AltMap_CAIRS_Related_Column_Name must match exactly, casing included,
        /// in both the Column attribute and the MarkColumnModified call.
        /// </summary>
        private string _AltMap_CAIRS_Related_Column_Name;
        [Column("AltMap_CAIRS_Related_Column_Name")]
        public string AltMap_CAIRS_Related_Column_Name
        {
            get { return _AltMap_CAIRS_Related_Column_Name; }
            set { _AltMap_CAIRS_Related_Column_Name = value; MarkColumnModified("AltMap_CAIRS_Related_Column_Name"); }
        }

        private string _AltMap_Mask;
        [Column("AltMap_Mask")]
        public string AltMap_Mask
        {
            get { return _AltMap_Mask; }
            set { _AltMap_Mask = value; MarkColumnModified("AltMap_Mask"); }
        }

        private System.Guid? _AltMap_BillableCostTypeGUID;
        [Column("AltMap_BillableCostTypeGUID")]
        public System.Guid? AltMap_BillableCostTypeGUID
        {
            get { return _AltMap_BillableCostTypeGUID; }
            set { _AltMap_BillableCostTypeGUID = value; MarkColumnModified("AltMap_BillableCostTypeGUID"); }
        }

        private System.Guid? _AltMap_BillableCostGUID;
        [Column("AltMap_BillableCostGUID")]
        public System.Guid? AltMap_BillableCostGUID
        {
            get { return _AltMap_BillableCostGUID; }
            set { _AltMap_BillableCostGUID = value; MarkColumnModified("AltMap_BillableCostGUID"); }
        }

        private System.Guid? _AltMap_BillableItemGUID;
        [Column("AltMap_BillableItemGUID")]
        public System.Guid? AltMap_BillableItemGUID
        {
            get { return _AltMap_BillableItemGUID; }
            set { _AltMap_BillableItemGUID = value; MarkColumnModified("AltMap_BillableItemGUID"); }
        }

        /// <summary>
        /// To add another AltMap_ column, add a backing field, a property with a Column attribute,
        /// and the identical string in its MarkColumnModified call.
        /// </summary>
        private short? _AltMap_Column_Index;
        [Column("AltMap_Column_Index")]
        public short? AltMap_Column_Index
        {
            get { return _AltMap_Column_Index; }
            set { _AltMap_Column_Index = value; MarkColumnModified("AltMap_Column_Index"); }
        }
    }
}
