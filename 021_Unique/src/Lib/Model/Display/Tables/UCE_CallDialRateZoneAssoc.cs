/*
 * Maps one UCE_CallDialRateZoneAssoc row. It links a call pricing group, a dial code group and a
 * single dial code by their GUIDs, with optional rate and zone group GUIDs. The constructor
 * creates the row's own GUID key. The linked GUIDs are plain values with no check against other
 * tables here.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_CallDialRateZoneAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_CallDialRateZoneAssoc : CairsDBRecord<UCE_CallDialRateZoneAssoc>
    {
        public UCE_CallDialRateZoneAssoc()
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

        private System.Guid _CallPricingGroupGUID;
        [Column("CallPricingGroupGUID")]
        public System.Guid CallPricingGroupGUID
        {
            get { return _CallPricingGroupGUID; }
            set { _CallPricingGroupGUID = value; MarkColumnModified("CallPricingGroupGUID"); }
        }

        private System.Guid _DialCodesGroupGUID;
        [Column("DialCodesGroupGUID")]
        public System.Guid DialCodesGroupGUID
        {
            get { return _DialCodesGroupGUID; }
            set { _DialCodesGroupGUID = value; MarkColumnModified("DialCodesGroupGUID"); }
        }

        /// <summary>
        /// DialCodeGUID is required, unlike the rate and zone group GUIDs below, so an unset value
        /// reads as Guid.Empty.
        /// </summary>
        private System.Guid _DialCodeGUID;
        [Column("DialCodeGUID")]
        public System.Guid DialCodeGUID
        {
            get { return _DialCodeGUID; }
            set { _DialCodeGUID = value; MarkColumnModified("DialCodeGUID"); }
        }

        /// <summary>
        /// Null in either group GUID means that group is not linked, and both can be null at once.
        /// </summary>
        private System.Guid? _RateGroupsGUID;
        [Column("RateGroupsGUID")]
        public System.Guid? RateGroupsGUID
        {
            get { return _RateGroupsGUID; }
            set { _RateGroupsGUID = value; MarkColumnModified("RateGroupsGUID"); }
        }

        private System.Guid? _ZoneGroupsGUID;
        [Column("ZoneGroupsGUID")]
        public System.Guid? ZoneGroupsGUID
        {
            get { return _ZoneGroupsGUID; }
            set { _ZoneGroupsGUID = value; MarkColumnModified("ZoneGroupsGUID"); }
        }
    }
}
