/*
 * Maps rows of PackageBillableItemDropdown, each pairing a GUID and a serial number with a
 * non-nullable PackageGUID. Each setter passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("PackageBillableItemDropdown")]
    [ExplicitColumns]
    [DisplayModel]
    public class PackageBillableItemDropdown : CairsDBRecord<PackageBillableItemDropdown>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// A string, so serials compare as text; under default equality "A10" and "a10" are
        /// different values.
        /// </summary>
        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        private System.Guid _PackageGUID;
        [Column("PackageGUID")]
        public System.Guid PackageGUID
        {
            get { return _PackageGUID; }
            set { _PackageGUID = value; MarkColumnModified("PackageGUID"); }
        }
    }
}
