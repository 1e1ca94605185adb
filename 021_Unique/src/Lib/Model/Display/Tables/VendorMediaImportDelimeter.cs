/*
 * Maps the VendorMediaImportDelimeter table, keyed on the string Delimiter_Name with AutoIncrement
 * off, so each name identifies one row and the key value is supplied by the object.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("VendorMediaImportDelimeter")]
    [PrimaryKey("Delimiter_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class VendorMediaImportDelimeter : CairsDBRecord<VendorMediaImportDelimeter>
    {
        /// <summary>
        /// GUID is a plain column here and is never assigned by the class, so it stays Guid.Empty
        /// unless set.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Delimiter_Name;
        [Column("Delimiter_Name")]
        public string Delimiter_Name
        {
            get { return _Delimiter_Name; }
            set { _Delimiter_Name = value; MarkColumnModified("Delimiter_Name"); }
        }

        private string _Value;
        [Column("Value")]
        public string Value
        {
            get { return _Value; }
            set { _Value = value; MarkColumnModified("Value"); }
        }
    }
}
