/*
 * Holds one row of UCE_Rates, which refers to a rate group and a rate type by GUID and stores two
 * period and cost pairs: First_Period with First_Cost, and Other_Period with Other_Cost. Periods
 * are ints and costs are single-precision floats, and all four start at 0 on a new object. The
 * constructor sets only the row key, so the two reference GUIDs stay Guid.Empty until assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_Rates")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_Rate : CairsDBRecord<UCE_Rate>
    {
        public UCE_Rate()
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

        private System.Guid _RateGroupsGUID;
        [Column("RateGroupsGUID")]
        public System.Guid RateGroupsGUID
        {
            get { return _RateGroupsGUID; }
            set { _RateGroupsGUID = value; MarkColumnModified("RateGroupsGUID"); }
        }

        private System.Guid _RateTypesGUID;
        [Column("RateTypesGUID")]
        public System.Guid RateTypesGUID
        {
            get { return _RateTypesGUID; }
            set { _RateTypesGUID = value; MarkColumnModified("RateTypesGUID"); }
        }

        private int _First_Period;
        [Column("First_Period")]
        public int First_Period
        {
            get { return _First_Period; }
            set { _First_Period = value; MarkColumnModified("First_Period"); }
        }

        /// <summary>
        /// First_Cost and Other_Cost are float, so they keep about seven significant digits;
        /// 1234.567 fits, but 12345.6789 is rounded to 12345.679 when stored.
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
    }
}
