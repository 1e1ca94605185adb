/*
 * Holds the header of a partial transfer resolution: a GUID key created in the constructor and the
 * resolution date, each setter marking its column modified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingFundedProgramPartialTransferResolutionMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingFundedProgramPartialTransferResolutionMain : CairsDBRecord<BillingFundedProgramPartialTransferResolutionMain>
    {
        public BillingFundedProgramPartialTransferResolutionMain()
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
        /// Non-nullable, so an unassigned date is DateTime.MinValue rather than null; detail
        /// records carry this header's GUID in TransferResolutionMainGUID.
        /// </summary>
        private System.DateTime _Resolution_Date;
        [Column("Resolution_Date")]
        public System.DateTime Resolution_Date
        {
            get { return _Resolution_Date; }
            set { _Resolution_Date = value; MarkColumnModified("Resolution_Date"); }
        }
    }
}
