/*
 * Maps rows of PackageBillableCostDropdown, each holding a GUID with an equipment name and a part
 * name and tying them to a package through PackageGUID. No primary key is declared, and each
 * setter passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PackageBillableCostDropdown")]
    [ExplicitColumns]
    [DisplayModel]
    public class PackageBillableCostDropdown : CairsDBRecord<PackageBillableCostDropdown>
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
        /// Non-nullable, so every row holds a package Guid; selecting the entries for one package
        /// is an equality test on this value.
        /// </summary>
        private System.Guid _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }
    }
}
