/*
 * Maps a row of the CiscoNetworkLocale table, pairing a network-locale string with the SwitchGUID
 * it belongs to under a GUID key the constructor generates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoNetworkLocale")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoNetworkLocale : CairsDBRecord<CiscoNetworkLocale>
    {
        public CiscoNetworkLocale()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Network_Locale;
        [Column("Network_Locale")]
        public string Network_Locale
        {
            get { return _Network_Locale; }
            // The literal passed to MarkColumnModified must equal the Column attribute's name. The
            // setter calls it on every assignment, whether the value changed or not.
            set { _Network_Locale = value; MarkColumnModified("Network_Locale"); }
        }
    }
}
