/*
 * Maps one row of the BilledAssignment table. The row holds an item number or name, an item type,
 * and GUID references for a parent, a building, a site and a customer code. It also holds install,
 * delete and last-billed dates. GUID is the primary key with AutoIncrement off, so the constructor
 * creates a new GUID for each instance through the property setter. Every setter stores its value
 * and reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With AutoIncrement = false the key is supplied by the object itself; to work with an
    /// existing row, assign its GUID over the generated one.
    /// </summary>
    [Serializable]
    [TableName("BilledAssignment")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignment : CairsDBRecord<BilledAssignment>
    {
        /// <summary>
        /// Because this runs through the GUID setter, a freshly built instance already reports its
        /// GUID column to MarkColumnModified.
        /// </summary>
        public BilledAssignment()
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
        /// Nullable, so a row may have no parent.
        /// </summary>
        private System.Guid? _ParentGUID;
        [Column("ParentGUID")]
        public System.Guid? ParentGUID
        {
            get { return _ParentGUID; }
            set { _ParentGUID = value; MarkColumnModified("ParentGUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// Nullable byte: null or a value from 0 to 255; the meaning of each value is not given
        /// here.
        /// </summary>
        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        /// <summary>
        /// Install_Date is non-nullable and always has a value, while Delete_Date and
        /// Last_Billed_Date below are nullable and can be absent.
        /// </summary>
        private System.DateTime _Install_Date;
        [Column("Install_Date")]
        public System.DateTime Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        /// <summary>
        /// Nullable, so null is the way to record that no delete date is set.
        /// </summary>
        private System.DateTime? _Delete_Date;
        [Column("Delete_Date")]
        public System.DateTime? Delete_Date
        {
            get { return _Delete_Date; }
            set { _Delete_Date = value; MarkColumnModified("Delete_Date"); }
        }

        /// <summary>
        /// Nullable, so an assignment that has never been billed can hold null here.
        /// </summary>
        private System.DateTime? _Last_Billed_Date;
        [Column("Last_Billed_Date")]
        public System.DateTime? Last_Billed_Date
        {
            get { return _Last_Billed_Date; }
            set { _Last_Billed_Date = value; MarkColumnModified("Last_Billed_Date"); }
        }
    }
}
