/*
 * Maps a row of the Cisco_MLPP_Domain table: a generated GUID key, the SwitchGUID it belongs to
 * and the domain value as a string. Each setter also reports its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Cisco_MLPP_Domain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMlppDomain : CairsDBRecord<CiscoMlppDomain>
    {
        public CiscoMlppDomain()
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

        /// <summary>
        /// The Column attribute and the setter literal both say MLPP_Domain and must stay equal if
        /// the column is renamed.
        /// </summary>
        private string _MLPP_Domain;
        [Column("MLPP_Domain")]
        public string MLPP_Domain
        {
            get { return _MLPP_Domain; }
            set { _MLPP_Domain = value; MarkColumnModified("MLPP_Domain"); }
        }
    }
}
