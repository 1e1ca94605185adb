/*
 * Maps one CiscoAlwaysSync row, which pairs a switch Guid with a CUCM Guid and carries a boolean
 * DeleteOnSyncSuccess flag. The row is keyed by a Guid that the constructor creates.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoAlwaysSync")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoAlwaysSync : CairsDBRecord<CiscoAlwaysSync>
    {
        /// <summary>
        /// Generates the primary key at construction; SwitchGuid and CucmGuid stay unassigned until
        /// the caller sets them.
        /// </summary>
        public CiscoAlwaysSync()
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

        private System.Guid _SwitchGuid;
        [Column("SwitchGuid")]
        public System.Guid SwitchGuid
        {
            get { return _SwitchGuid; }
            set { _SwitchGuid = value; MarkColumnModified("SwitchGuid"); }
        }

        /// <summary>
        /// A non-nullable Guid, unlike CUCMGUID in CiscoButtonSwitchView, which is Guid?.
        /// </summary>
        private System.Guid _CucmGuid;
        [Column("CucmGuid")]
        public System.Guid CucmGuid
        {
            get { return _CucmGuid; }
            set { _CucmGuid = value; MarkColumnModified("CucmGuid"); }
        }

        /// <summary>
        /// Only stored here; this class neither reads the flag nor deletes anything.
        /// </summary>
        private bool _DeleteOnSyncSuccess;
        [Column("DeleteOnSyncSuccess")]
        public bool DeleteOnSyncSuccess
        {
            get { return _DeleteOnSyncSuccess; }
            set { _DeleteOnSyncSuccess = value; MarkColumnModified("DeleteOnSyncSuccess"); }
        }
    }
}
