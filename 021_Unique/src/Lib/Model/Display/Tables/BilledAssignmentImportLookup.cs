/*
 * Holds one row of the BilledAssignmentImportLookup table for NPoco, with eight mapped columns and
 * no declared primary key or constructor. Each setter stores the value and then passes its own
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns maps only the properties that carry a Column attribute, so NPoco ignores any
    /// property added without one.
    /// </summary>
    [Serializable]
    [TableName("BilledAssignmentImportLookup")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentImportLookup : CairsDBRecord<BilledAssignmentImportLookup>
    {
        /// <summary>
        /// Nothing here assigns GUID, so a new instance holds Guid.Empty until a load or a caller
        /// sets it.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            // The setter does not compare the old and new values, so assigning the same string
            // again still marks the column modified.
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// Item_Type and IsParent are nullable, so a NULL column comes back as null instead of zero
        /// or false.
        /// </summary>
        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private string _Port_Name;
        [Column("Port_Name")]
        public string Port_Name
        {
            get { return _Port_Name; }
            set { _Port_Name = value; MarkColumnModified("Port_Name"); }
        }

        private string _PortDescription;
        [Column("PortDescription")]
        public string PortDescription
        {
            get { return _PortDescription; }
            set { _PortDescription = value; MarkColumnModified("PortDescription"); }
        }

        private bool? _IsParent;
        [Column("IsParent")]
        public bool? IsParent
        {
            get { return _IsParent; }
            set { _IsParent = value; MarkColumnModified("IsParent"); }
        }
    }
}
