/*
 * Maps a row of the Cisco_MLPP_Indication table, pairing one MLPP indication string with the
 * SwitchGUID it belongs to under a generated GUID key that is not auto-incremented.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Cisco_MLPP_Indication")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMlppIndication : CairsDBRecord<CiscoMlppIndication>
    {
        public CiscoMlppIndication()
        {
            // Assigned through the setter, so a fresh instance already has its GUID column marked
            // before any other property is set.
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
        /// Any string, null included, is accepted and marked.
        /// </summary>
        private string _MLPP_Indication;
        [Column("MLPP_Indication")]
        public string MLPP_Indication
        {
            get { return _MLPP_Indication; }
            set { _MLPP_Indication = value; MarkColumnModified("MLPP_Indication"); }
        }
    }
}
