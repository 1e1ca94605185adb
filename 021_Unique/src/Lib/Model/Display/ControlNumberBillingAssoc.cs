/*
 * Maps a ControlNumberBillingAssoc row that links an org and a billing account by GUID, optionally
 * with a TCO. The three Guid columns carry ForeignKey attributes pointing at TCOMain, OrgData and
 * BillingAccount. The matching records are held in Ignore-marked properties beside the columns.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [TableName("ControlNumberBillingAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    [Serializable]
    public class ControlNumberBillingAssoc : CairsDBRecord<ControlNumberBillingAssoc>
    {
        #region Constructor

        public ControlNumberBillingAssoc()
        {
            this.GUID = Guid.NewGuid();
        }

        #endregion Constructor



        #region Database Columns

        private Guid _GUID;
        [Column]
        public Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, unlike OrgGUID and BACGUID, so an association can exist with no TCO, and
        /// TCORecord then has nothing to point to.
        /// </summary>
        private Guid? _TCOGUID;
        [Column]
        public Guid? TCOGUID
        {
            get { return _TCOGUID; }
            set { _TCOGUID = value; MarkColumnModified("TCOGUID"); }
        }

        private Guid _OrgGUID;
        [Column]
        public Guid OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }

        private Guid _BACGUID;
        [Column]
        public Guid BACGUID
        {
            get { return _BACGUID; }
            set { _BACGUID = value; MarkColumnModified("BACGUID"); }
        }

        #endregion Database Columns

        #region Foreign Records

        /// <summary>
        /// These record properties are only holders, and [Ignore] keeps them out of the column
        /// mapping. Nothing in this class fills them from the GUID columns.
        /// </summary>
        [ForeignKey(SourceColumn = "TCOGUID", TargetTable = "TCOMain", TargetColumn = "GUID")]
        [Ignore]
        public TCOMain TCORecord { get; set; }

        [ForeignKey(SourceColumn = "OrgGUID", TargetTable = "OrgData", TargetColumn = "GUID")]
        [Ignore]
        public OrgDatum OrgRecord { get; set; }

        [ForeignKey(SourceColumn = "BACGUID", TargetTable = "BillingAccount", TargetColumn = "GUID")]
        [Ignore]
        public BillingAccount BACRecord { get; set; }

        #endregion Foreign Records

    }
}
