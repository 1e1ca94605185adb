/*
 * Maps one row of SwitchSpecificDef, pairing a MetadataKey string with a SwitchOption string under
 * a GUID key that the constructor generates. Each setter stores its value and then passes the
 * column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SwitchSpecificDef")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SwitchSpecificDef : CairsDBRecord<SwitchSpecificDef>
    {
        public SwitchSpecificDef()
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
        /// Both strings start as null, and nothing in this class requires a MetadataKey to appear
        /// only once.
        /// </summary>
        private string _MetadataKey;
        [Column("MetadataKey")]
        public string MetadataKey
        {
            get { return _MetadataKey; }
            set { _MetadataKey = value; MarkColumnModified("MetadataKey"); }
        }

        private string _SwitchOption;
        [Column("SwitchOption")]
        public string SwitchOption
        {
            get { return _SwitchOption; }
            set { _SwitchOption = value; MarkColumnModified("SwitchOption"); }
        }
    }
}
