/*
 * Maps rows of UCECallDialRateZoneList. Its columns combine the pricing group, dial code group,
 * rate group and zone group GUIDs of UCE_CallDialRateZoneAssoc with the Code, Country, State, Abbv
 * and City columns of UCE_DialCode. No PrimaryKey attribute and no constructor are declared, so
 * GUID is Guid.Empty until assigned. The setters still pass their column names to
 * MarkColumnModified like the other records.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCECallDialRateZoneList")]
    [ExplicitColumns]
    [DisplayModel]
    public class UCECallDialRateZoneList : CairsDBRecord<UCECallDialRateZoneList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, so Guid.Empty stands in when unset, while the rate and zone group GUIDs
        /// below can be null.
        /// </summary>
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
        /// Code is a string, so a value such as 011 keeps its leading zero, which an integer column
        /// would drop to 11.
        /// </summary>
        private string _Code;
        [Column("Code")]
        public string Code
        {
            get { return _Code; }
            set { _Code = value; MarkColumnModified("Code"); }
        }

        private string _Country;
        [Column("Country")]
        public string Country
        {
            get { return _Country; }
            set { _Country = value; MarkColumnModified("Country"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        private string _Abbv;
        [Column("Abbv")]
        public string Abbv
        {
            get { return _Abbv; }
            set { _Abbv = value; MarkColumnModified("Abbv"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        /// <summary>
        /// Null in either of these group GUIDs means that group is not linked.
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
