/*
 * Maps NumberPlanRangeOverview rows: a number plan, a start and end number, a number type, and an
 * optional switch with its name. The constructor generates a GUID key, and each setter stores its
 * value and then marks the column through MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NumberPlanRangeOverview")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NumberPlanRangeOverview : CairsDBRecord<NumberPlanRangeOverview>
    {
        public NumberPlanRangeOverview()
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

        private System.Guid _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }

        /// <summary>
        /// Start and end are strings, and nothing here checks that Start_Number precedes End_Number
        /// or that both have the same length.
        /// </summary>
        private string _Start_Number;
        [Column("Start_Number")]
        public string Start_Number
        {
            get { return _Start_Number; }
            set { _Start_Number = value; MarkColumnModified("Start_Number"); }
        }

        private string _End_Number;
        [Column("End_Number")]
        public string End_Number
        {
            get { return _End_Number; }
            set { _End_Number = value; MarkColumnModified("End_Number"); }
        }

        private byte _Number_Type;
        [Column("Number_Type")]
        public byte Number_Type
        {
            get { return _Number_Type; }
            set { _Number_Type = value; MarkColumnModified("Number_Type"); }
        }

        /// <summary>
        /// Nullable, so a range need not name a switch. Switch_Name is set separately, and no code
        /// here keeps the two consistent.
        /// </summary>
        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }
    }
}
