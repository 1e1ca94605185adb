/*
 * Maps the TDMToVoipLookupItems table, keyed on GUID, to a parent Guid and thirteen string
 * columns. The constructor sets a new Guid key through its property, which marks that column
 * modified before any other assignment. Each setter stores its value and then calls
 * MarkColumnModified with the literal from its Column attribute. The string columns, including DN,
 * MACAddress, IPAddress and the five Misc fields, are kept as text with no parsing or format
 * check.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TDMToVoipLookupItems")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TDMToVoipLookupItem : CairsDBRecord<TDMToVoipLookupItem>
    {
        /// <summary>
        /// A new Guid is produced for every instance. Reusing an object for a second insert would
        /// therefore need GUID set again by the caller.
        /// </summary>
        public TDMToVoipLookupItem()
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

        private System.Guid _TDMToVoipLookupMainGuid;
        /// <summary>
        /// This is a plain Guid column. No reference to a TDMToVoipLookupMain object is held and no
        /// match is checked.
        /// </summary>
        [Column("TDMToVoipLookupMainGuid")]
        public System.Guid TDMToVoipLookupMainGuid
        {
            get { return _TDMToVoipLookupMainGuid; }
            set { _TDMToVoipLookupMainGuid = value; MarkColumnModified("TDMToVoipLookupMainGuid"); }
        }

        private string _DN;
        [Column("DN")]
        public string DN
        {
            get { return _DN; }
            set { _DN = value; MarkColumnModified("DN"); }
        }

        private string _MACAddress;
        [Column("MACAddress")]
        public string MACAddress
        {
            get { return _MACAddress; }
            set { _MACAddress = value; MarkColumnModified("MACAddress"); }
        }

        private string _SetType;
        [Column("SetType")]
        public string SetType
        {
            get { return _SetType; }
            set { _SetType = value; MarkColumnModified("SetType"); }
        }

        private string _Switch;
        [Column("Switch")]
        public string Switch
        {
            get { return _Switch; }
            set { _Switch = value; MarkColumnModified("Switch"); }
        }

        private string _IPAddress;
        /// <summary>
        /// IPAddress is held as a string rather than a parsed address type, so any text, including
        /// null, is accepted.
        /// </summary>
        [Column("IPAddress")]
        public string IPAddress
        {
            get { return _IPAddress; }
            set { _IPAddress = value; MarkColumnModified("IPAddress"); }
        }

        private string _Features;
        [Column("Features")]
        public string Features
        {
            get { return _Features; }
            set { _Features = value; MarkColumnModified("Features"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Misc1;
        /// <summary>
        /// Misc1 to Misc5 are five separate string columns with identical handling. Adding a sixth
        /// needs its own field, Column attribute and MarkColumnModified name.
        /// </summary>
        [Column("Misc1")]
        public string Misc1
        {
            get { return _Misc1; }
            set { _Misc1 = value; MarkColumnModified("Misc1"); }
        }

        private string _Misc2;
        [Column("Misc2")]
        public string Misc2
        {
            get { return _Misc2; }
            set { _Misc2 = value; MarkColumnModified("Misc2"); }
        }

        private string _Misc3;
        [Column("Misc3")]
        public string Misc3
        {
            get { return _Misc3; }
            set { _Misc3 = value; MarkColumnModified("Misc3"); }
        }

        private string _Misc4;
        [Column("Misc4")]
        public string Misc4
        {
            get { return _Misc4; }
            set { _Misc4 = value; MarkColumnModified("Misc4"); }
        }

        private string _Misc5;
        [Column("Misc5")]
        public string Misc5
        {
            get { return _Misc5; }
            set { _Misc5 = value; MarkColumnModified("Misc5"); }
        }
    }
}
