/*
 * Maps rows of UCECallTypeList. They carry every pricing column of UCE_CallTypePricing together
 * with the Call_Type text and a Dial_Codes_Group name. No PrimaryKey attribute or constructor is
 * declared, so GUID starts as Guid.Empty. Each setter passes its column name to
 * MarkColumnModified, so renaming a column means changing both strings.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCECallTypeList")]
    [ExplicitColumns]
    [DisplayModel]
    public class UCECallTypeList : CairsDBRecord<UCECallTypeList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// CallTypeGUID and the Call_Type text sit side by side, and nothing in this class keeps
        /// them consistent.
        /// </summary>
        private System.Guid _CallTypeGUID;
        [Column("CallTypeGUID")]
        public System.Guid CallTypeGUID
        {
            get { return _CallTypeGUID; }
            set { _CallTypeGUID = value; MarkColumnModified("CallTypeGUID"); }
        }

        private string _Call_Type;
        [Column("Call_Type")]
        public string Call_Type
        {
            get { return _Call_Type; }
            set { _Call_Type = value; MarkColumnModified("Call_Type"); }
        }

        private System.Guid _CallPricingGroupGUID;
        [Column("CallPricingGroupGUID")]
        public System.Guid CallPricingGroupGUID
        {
            get { return _CallPricingGroupGUID; }
            set { _CallPricingGroupGUID = value; MarkColumnModified("CallPricingGroupGUID"); }
        }

        /// <summary>
        /// Periods are ints and costs are floats; the units of each are not fixed in this class,
        /// and zero or negative values are not rejected.
        /// </summary>
        private int _First_Period;
        [Column("First_Period")]
        public int First_Period
        {
            get { return _First_Period; }
            set { _First_Period = value; MarkColumnModified("First_Period"); }
        }

        /// <summary>
        /// A float keeps about seven significant digits, so a cost like 0.1 is stored only
        /// approximately, and sums of many such costs can drift by small amounts.
        /// </summary>
        private float _First_Cost;
        [Column("First_Cost")]
        public float First_Cost
        {
            get { return _First_Cost; }
            set { _First_Cost = value; MarkColumnModified("First_Cost"); }
        }

        private int _Other_Period;
        [Column("Other_Period")]
        public int Other_Period
        {
            get { return _Other_Period; }
            set { _Other_Period = value; MarkColumnModified("Other_Period"); }
        }

        private float _Other_Cost;
        [Column("Other_Cost")]
        public float Other_Cost
        {
            get { return _Other_Cost; }
            set { _Other_Cost = value; MarkColumnModified("Other_Cost"); }
        }

        /// <summary>
        /// Grace_Time and Adjustment are bytes, limited to 0 through 255, and read as 0 when unset.
        /// </summary>
        private byte _Grace_Time;
        [Column("Grace_Time")]
        public byte Grace_Time
        {
            get { return _Grace_Time; }
            set { _Grace_Time = value; MarkColumnModified("Grace_Time"); }
        }

        private byte _Adjustment;
        [Column("Adjustment")]
        public byte Adjustment
        {
            get { return _Adjustment; }
            set { _Adjustment = value; MarkColumnModified("Adjustment"); }
        }

        /// <summary>
        /// Nullable here, while the Dial_Codes_Group name below is a plain string, so either one
        /// can be missing independently of the other.
        /// </summary>
        private System.Guid? _DialCodesGroupGUID;
        [Column("DialCodesGroupGUID")]
        public System.Guid? DialCodesGroupGUID
        {
            get { return _DialCodesGroupGUID; }
            set { _DialCodesGroupGUID = value; MarkColumnModified("DialCodesGroupGUID"); }
        }

        private string _Dial_Codes_Group;
        [Column("Dial_Codes_Group")]
        public string Dial_Codes_Group
        {
            get { return _Dial_Codes_Group; }
            set { _Dial_Codes_Group = value; MarkColumnModified("Dial_Codes_Group"); }
        }

        /// <summary>
        /// Non-nullable, so an unset value reads as false.
        /// </summary>
        private bool _Use_Zone_Billing;
        [Column("Use_Zone_Billing")]
        public bool Use_Zone_Billing
        {
            get { return _Use_Zone_Billing; }
            set { _Use_Zone_Billing = value; MarkColumnModified("Use_Zone_Billing"); }
        }
    }
}
