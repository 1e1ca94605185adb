/*
 * Maps the EquipmentServiceItemImportLookup source onto a Guid identifier and four string columns,
 * each setter reporting its column to the base through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EquipmentServiceItemImportLookup")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemImportLookup : CairsDBRecord<EquipmentServiceItemImportLookup>
    {
        /// <summary>
        /// Of the five properties, only GUID is not a string, so it cannot be null and keeps its
        /// default until a row or caller sets it.
        /// </summary>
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

        private string _Part_Number;
        [Column("Part_Number")]
        public string Part_Number
        {
            get { return _Part_Number; }
            set { _Part_Number = value; MarkColumnModified("Part_Number"); }
        }

        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        /// <summary>
        /// BillableItemSite is stored as text here, not as a Guid like the SiteGUID columns in the
        /// other classes.
        /// </summary>
        private string _BillableItemSite;
        [Column("BillableItemSite")]
        public string BillableItemSite
        {
            get { return _BillableItemSite; }
            set { _BillableItemSite = value; MarkColumnModified("BillableItemSite"); }
        }
    }
}
