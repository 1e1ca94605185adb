/*
 * Maps a row of BilledAssignmentLandRadioAssoc through NPoco, pairing a BilledAssignmentGUID with
 * a LandRadioGUID. LandRadioGUID is declared as the primary key, and the database does not
 * generate it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentLandRadioAssoc")]
    [PrimaryKey("LandRadioGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentLandRadioAssoc : CairsDBRecord<BilledAssignmentLandRadioAssoc>
    {
        /// <summary>
        /// Each new instance gets its own LandRadioGUID, assigned through the setter so the key
        /// column is already marked modified. BilledAssignmentGUID stays Guid.Empty until it is
        /// set.
        /// </summary>
        public BilledAssignmentLandRadioAssoc()
        {
            LandRadioGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _LandRadioGUID;
        [Column("LandRadioGUID")]
        public System.Guid LandRadioGUID
        {
            get { return _LandRadioGUID; }
            set { _LandRadioGUID = value; MarkColumnModified("LandRadioGUID"); }
        }
    }
}
