/*
 * Maps a NumberPlanAlternateRange row tied to a number plan through NumberPlanGUID, carrying a
 * range name, a prefix string and a suffix digit count. Its GUID key is declared with
 * AutoIncrement off and filled by the constructor with Guid.NewGuid() through the setter, so a new
 * instance starts with a distinct key already marked modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("NumberPlanAlternateRange")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NumberPlanAlternateRange : CairsDBRecord<NumberPlanAlternateRange>
    {
        public NumberPlanAlternateRange()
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
        /// NumberPlanGUID cannot hold null, and the constructor does not set it, so it keeps the
        /// default value until assigned.
        /// </summary>
        private System.Guid _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }

        private string _Alternate_Number_Range_Name;
        [Column("Alternate_Number_Range_Name")]
        public string Alternate_Number_Range_Name
        {
            get { return _Alternate_Number_Range_Name; }
            set { _Alternate_Number_Range_Name = value; MarkColumnModified("Alternate_Number_Range_Name"); }
        }

        /// <summary>
        /// Alternate_Number_Prefix is a string, so leading zeros survive where a numeric type would
        /// drop them; for example "07" stays two characters.
        /// </summary>
        private string _Alternate_Number_Prefix;
        [Column("Alternate_Number_Prefix")]
        public string Alternate_Number_Prefix
        {
            get { return _Alternate_Number_Prefix; }
            set { _Alternate_Number_Prefix = value; MarkColumnModified("Alternate_Number_Prefix"); }
        }

        /// <summary>
        /// The digit count is a byte, 0 to 255, and an int needs a cast; an unchecked cast wraps,
        /// so (byte)300 stores 44.
        /// </summary>
        private byte _Directory_Number_Suffix_Digit_Count;
        [Column("Directory_Number_Suffix_Digit_Count")]
        public byte Directory_Number_Suffix_Digit_Count
        {
            get { return _Directory_Number_Suffix_Digit_Count; }
            set { _Directory_Number_Suffix_Digit_Count = value; MarkColumnModified("Directory_Number_Suffix_Digit_Count"); }
        }
    }
}
