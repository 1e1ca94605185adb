/*
 * Maps one row of the QTel5000Main table, the parent that QTel5000IntegratedNameListDetailNXX and
 * QTel5000NPA rows point to through their QTel5000MainGUID columns. Its twenty-one columns are
 * plain properties whose setters store the value and then pass the column name to
 * MarkColumnModified on the CairsDBRecord base. The constructor makes the first such call when it
 * generates GUID. The class holds no reference to its child rows, so finding them means looking up
 * the child tables by this GUID.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Maps only members with [Column], each named after its property, and uses a GUID supplied by
    /// the object as primary key because AutoIncrement is false. The class passes itself as the
    /// type argument of CairsDBRecord.
    /// </summary>
    [System.Serializable]
    [TableName("QTel5000Main")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class QTel5000Main : CairsDBRecord<QTel5000Main>
    {
        private System.Guid _GUID;
        private string _Origin_NPA;
        private string _Origin_NXX;
        private string _Origin_Number;
        private byte _Database_Type;
        private string _Line_Number_Operator_Assist;
        private string _Line_Number_Person_Person;
        private string _Line_Number_Overseas_IDDD;
        private string _Line_Number_Overseas_OA;
        private string _Line_Number_Overseas_PP;
        private string _Line_Number_Credit_Card_or_ATT;
        private string _Line_Number_Other_Common_Carrier_1;
        private string _Line_Number_Other_Common_Carrier_2;
        private string _Line_Number_Other_Common_Carrier_3;
        private string _Line_Number_Other_Common_Carrier_4;
        private string _Line_Number_Other_Common_Carrier_5;
        private string _Line_Number_Other_Common_Carrier_6;
        private string _Line_Number_Time_of_Day_Table;
        private string _Line_Number_Calendar_Table;
        private string _Line_Number_Detailed_NPA_NXX_Table;
        private string _Line_Number_NPA_Table;

        /// <summary>
        /// Generates the key up front, so a caller building a parent with children should create
        /// this object first and then copy its GUID into each child's QTel5000MainGUID. Overwriting
        /// GUID afterwards leaves those children holding the old value.
        /// </summary>
        public QTel5000Main()
            : base()
        {
            GUID = System.Guid.NewGuid();
        }

        [Column]
        public System.Guid GUID
        {
            get { return this._GUID; }
            set { this._GUID = value; this.MarkColumnModified("GUID"); }
        }
        /// <summary>
        /// Origin_NPA, Origin_NXX and Origin_Number are separate text columns with no check on
        /// digits or width, and nothing here joins them into one number.
        /// </summary>
        [Column]
        public string Origin_NPA
        {
            get { return _Origin_NPA; }
            set
            {
                _Origin_NPA = value;
                MarkColumnModified("Origin_NPA");
            }
        }
        [Column]
        public string Origin_NXX
        {
            get { return _Origin_NXX; }
            set
            {
                _Origin_NXX = value;
                MarkColumnModified("Origin_NXX");
            }
        }
        [Column]
        public string Origin_Number
        {
            get { return _Origin_Number; }
            set
            {
                _Origin_Number = value;
                MarkColumnModified("Origin_Number");
            }
        }
        /// <summary>
        /// The only numeric column besides the key. As a byte it holds 0 to 255, and a wider value
        /// must be cast; in an unchecked context 256 becomes 0 and 300 becomes 44.
        /// </summary>
        [Column]
        public byte Database_Type
        {
            get { return _Database_Type; }
            set
            {
                _Database_Type = value;
                MarkColumnModified("Database_Type");
            }
        }
        /// <summary>
        /// First of sixteen Line_Number_* columns, all strings. A value such as '007' keeps its
        /// leading zeros, and comparing two of them is textual, not numeric.
        /// </summary>
        [Column]
        public string Line_Number_Operator_Assist
        {
            get { return _Line_Number_Operator_Assist; }
            set
            {
                _Line_Number_Operator_Assist = value;
                MarkColumnModified("Line_Number_Operator_Assist");
            }
        }
        [Column]
        public string Line_Number_Person_Person
        {
            get { return _Line_Number_Person_Person; }
            set
            {
                _Line_Number_Person_Person = value;
                MarkColumnModified("Line_Number_Person_Person");
            }
        }
        [Column]
        public string Line_Number_Overseas_IDDD
        {
            get { return _Line_Number_Overseas_IDDD; }
            set
            {
                _Line_Number_Overseas_IDDD = value;
                MarkColumnModified("Line_Number_Overseas_IDDD");
            }
        }
        [Column]
        public string Line_Number_Overseas_OA
        {
            get { return _Line_Number_Overseas_OA; }
            set
            {
                _Line_Number_Overseas_OA = value;
                MarkColumnModified("Line_Number_Overseas_OA");
            }
        }
        [Column]
        public string Line_Number_Overseas_PP
        {
            get { return _Line_Number_Overseas_PP; }
            set
            {
                _Line_Number_Overseas_PP = value;
                MarkColumnModified("Line_Number_Overseas_PP");
            }
        }
        [Column]
        public string Line_Number_Credit_Card_or_ATT
        {
            get { return _Line_Number_Credit_Card_or_ATT; }
            set
            {
                _Line_Number_Credit_Card_or_ATT = value;
                MarkColumnModified("Line_Number_Credit_Card_or_ATT");
            }
        }
        /// <summary>
        /// The six Other_Common_Carrier columns are numbered 1 to 6 as separate properties with no
        /// array behind them, so adding a seventh takes a new field, property and column together.
        /// </summary>
        [Column]
        public string Line_Number_Other_Common_Carrier_1
        {
            get { return _Line_Number_Other_Common_Carrier_1; }
            set
            {
                _Line_Number_Other_Common_Carrier_1 = value;
                MarkColumnModified("Line_Number_Other_Common_Carrier_1");
            }
        }
        [Column]
        public string Line_Number_Other_Common_Carrier_2
        {
            get { return _Line_Number_Other_Common_Carrier_2; }
            set
            {
                _Line_Number_Other_Common_Carrier_2 = value;
                MarkColumnModified("Line_Number_Other_Common_Carrier_2");
            }
        }
        [Column]
        public string Line_Number_Other_Common_Carrier_3
        {
            get { return _Line_Number_Other_Common_Carrier_3; }
            set
            {
                _Line_Number_Other_Common_Carrier_3 = value;
                MarkColumnModified("Line_Number_Other_Common_Carrier_3");
            }
        }
        [Column]
        public string Line_Number_Other_Common_Carrier_4
        {
            get { return _Line_Number_Other_Common_Carrier_4; }
            set
            {
                _Line_Number_Other_Common_Carrier_4 = value;
                MarkColumnModified("Line_Number_Other_Common_Carrier_4");
            }
        }
        [Column]
        public string Line_Number_Other_Common_Carrier_5
        {
            get { return _Line_Number_Other_Common_Carrier_5; }
            set
            {
                _Line_Number_Other_Common_Carrier_5 = value;
                MarkColumnModified("Line_Number_Other_Common_Carrier_5");
            }
        }
        [Column]
        public string Line_Number_Other_Common_Carrier_6
        {
            get { return _Line_Number_Other_Common_Carrier_6; }
            set
            {
                _Line_Number_Other_Common_Carrier_6 = value;
                MarkColumnModified("Line_Number_Other_Common_Carrier_6");
            }
        }
        [Column]
        public string Line_Number_Time_of_Day_Table
        {
            get { return _Line_Number_Time_of_Day_Table; }
            set
            {
                _Line_Number_Time_of_Day_Table = value;
                MarkColumnModified("Line_Number_Time_of_Day_Table");
            }
        }
        [Column]
        public string Line_Number_Calendar_Table
        {
            get { return _Line_Number_Calendar_Table; }
            set
            {
                _Line_Number_Calendar_Table = value;
                MarkColumnModified("Line_Number_Calendar_Table");
            }
        }
        /// <summary>
        /// Line_Number_Detailed_NPA_NXX_Table and Line_Number_NPA_Table are plain text and carry no
        /// foreign key. The link to the child tables runs the other way, from their
        /// QTel5000MainGUID to this GUID.
        /// </summary>
        [Column]
        public string Line_Number_Detailed_NPA_NXX_Table
        {
            get { return _Line_Number_Detailed_NPA_NXX_Table; }
            set
            {
                _Line_Number_Detailed_NPA_NXX_Table = value;
                MarkColumnModified("Line_Number_Detailed_NPA_NXX_Table");
            }
        }
        /// <summary>
        /// Last mapped column; like the others, its setter marks the column even when given the
        /// value it already holds.
        /// </summary>
        [Column]
        public string Line_Number_NPA_Table
        {
            get { return _Line_Number_NPA_Table; }
            set
            {
                _Line_Number_NPA_Table = value;
                MarkColumnModified("Line_Number_NPA_Table");
            }
        }
    }
}
