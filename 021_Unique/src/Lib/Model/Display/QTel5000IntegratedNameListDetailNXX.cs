/*
 * Maps one row of the QTel5000IntegratedNameListDetailNXX table to an object with twenty-four
 * columns, twenty of them grouped into ten slots, NX0 through NX9, each holding a rate-table line
 * reference and a city or country name. Each setter writes its backing field and then passes the
 * column name to MarkColumnModified on the CairsDBRecord base. The base therefore gets one call
 * per assignment, including the one the constructor makes for GUID. The row is tied to a
 * QTel5000Main row only by the value in QTel5000MainGUID; the parent object itself can ride along
 * in QTel5000MainRecord, which is kept out of the column mapping.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With ExplicitColumns only members marked [Column] are mapped, and a bare [Column] takes the
    /// property name as the column name. Renaming a property therefore renames its column, and the
    /// literal passed to MarkColumnModified must change with it. AutoIncrement = false means the
    /// database does not produce GUID, so the object has to carry its own key.
    /// </summary>
    [System.Serializable]
    [TableName("QTel5000IntegratedNameListDetailNXX")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class QTel5000IntegratedNameListDetailNXX : CairsDBRecord<QTel5000IntegratedNameListDetailNXX>
    {
        /// <summary>
        /// Under [Serializable] these private fields are what a formatter writes, together with the
        /// hidden field behind QTel5000MainRecord, since serialization works on fields rather than
        /// properties.
        /// </summary>
        private System.Guid _GUID;
        private System.Guid _QTel5000MainGUID;
        private string _Area_Code_NPA;
        private string _Record_Sequence_Number_within_NPA;
        private string _Rate_Table_Line_Reference_NX0;
        private string _City_or_Country_Name_NX0;
        private string _Rate_Table_Line_Reference_NX1;
        private string _City_or_Country_Name_NX1;
        private string _Rate_Table_Line_Reference_NX2;
        private string _City_or_Country_Name_NX2;
        private string _Rate_Table_Line_Reference_NX3;
        private string _City_or_Country_Name_NX3;
        private string _Rate_Table_Line_Reference_NX4;
        private string _City_or_Country_Name_NX4;
        private string _Rate_Table_Line_Reference_NX5;
        private string _City_or_Country_Name_NX5;
        private string _Rate_Table_Line_Reference_NX6;
        private string _City_or_Country_Name_NX6;
        private string _Rate_Table_Line_Reference_NX7;
        private string _City_or_Country_Name_NX7;
        private string _Rate_Table_Line_Reference_NX8;
        private string _City_or_Country_Name_NX8;
        private string _Rate_Table_Line_Reference_NX9;
        private string _City_or_Country_Name_NX9;

        /// <summary>
        /// Assigns the new key through the GUID property rather than the field, so a fresh object
        /// already has GUID reported to MarkColumnModified before any caller touches it. Any later
        /// assignment to GUID, such as when filling the object from a stored row, replaces the
        /// generated value.
        /// </summary>
        public QTel5000IntegratedNameListDetailNXX()
            : base()
        {
            GUID = System.Guid.NewGuid();
        }

        [Column]
        public System.Guid GUID
        {
            get { return this._GUID; }
            // No comparison with the old value is made, so assigning the same Guid again still
            // calls MarkColumnModified.
            set { this._GUID = value; this.MarkColumnModified("GUID"); }
        }
        /// <summary>
        /// Holds the key of the parent QTel5000Main row and is not set by this class, so the caller
        /// copies it from the parent's GUID. Because Guid is a value type, this is a copy: set it
        /// only after the parent's key is final, since later changes to the parent's GUID do not
        /// reach rows already holding the old one.
        /// </summary>
        [Column]
        public System.Guid QTel5000MainGUID
        {
            get { return _QTel5000MainGUID; }
            set
            {
                _QTel5000MainGUID = value;
                MarkColumnModified("QTel5000MainGUID");
            }
        }
        [Column]
        public string Area_Code_NPA
        {
            get { return _Area_Code_NPA; }
            set
            {
                _Area_Code_NPA = value;
                MarkColumnModified("Area_Code_NPA");
            }
        }
        /// <summary>
        /// Held as text, so any ordering on it by string comparison is by character: '10' comes
        /// before '9' unless both are padded to the same width, as in '09'.
        /// </summary>
        [Column]
        public string Record_Sequence_Number_within_NPA
        {
            get { return _Record_Sequence_Number_within_NPA; }
            set
            {
                _Record_Sequence_Number_within_NPA = value;
                MarkColumnModified("Record_Sequence_Number_within_NPA");
            }
        }
        /// <summary>
        /// First of ten slots, NX0 to NX9, each made of a Rate_Table_Line_Reference and a
        /// City_or_Country_Name with the same digit suffix. The slots are separate columns rather
        /// than a collection, so code that walks them must name all twenty properties or build the
        /// names from the digit.
        /// </summary>
        [Column]
        public string Rate_Table_Line_Reference_NX0
        {
            get { return _Rate_Table_Line_Reference_NX0; }
            set
            {
                _Rate_Table_Line_Reference_NX0 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX0");
            }
        }
        [Column]
        public string City_or_Country_Name_NX0
        {
            get { return _City_or_Country_Name_NX0; }
            set
            {
                _City_or_Country_Name_NX0 = value;
                MarkColumnModified("City_or_Country_Name_NX0");
            }
        }
        [Column]
        public string Rate_Table_Line_Reference_NX1
        {
            get { return _Rate_Table_Line_Reference_NX1; }
            set
            {
                _Rate_Table_Line_Reference_NX1 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX1");
            }
        }
        [Column]
        public string City_or_Country_Name_NX1
        {
            get { return _City_or_Country_Name_NX1; }
            set
            {
                _City_or_Country_Name_NX1 = value;
                MarkColumnModified("City_or_Country_Name_NX1");
            }
        }
        [Column]
        public string Rate_Table_Line_Reference_NX2
        {
            get { return _Rate_Table_Line_Reference_NX2; }
            set
            {
                _Rate_Table_Line_Reference_NX2 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX2");
            }
        }
        [Column]
        public string City_or_Country_Name_NX2
        {
            get { return _City_or_Country_Name_NX2; }
            set
            {
                _City_or_Country_Name_NX2 = value;
                MarkColumnModified("City_or_Country_Name_NX2");
            }
        }
        [Column]
        public string Rate_Table_Line_Reference_NX3
        {
            get { return _Rate_Table_Line_Reference_NX3; }
            set
            {
                _Rate_Table_Line_Reference_NX3 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX3");
            }
        }
        [Column]
        public string City_or_Country_Name_NX3
        {
            get { return _City_or_Country_Name_NX3; }
            set
            {
                _City_or_Country_Name_NX3 = value;
                MarkColumnModified("City_or_Country_Name_NX3");
            }
        }
        [Column]
        public string Rate_Table_Line_Reference_NX4
        {
            get { return _Rate_Table_Line_Reference_NX4; }
            set
            {
                _Rate_Table_Line_Reference_NX4 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX4");
            }
        }
        [Column]
        public string City_or_Country_Name_NX4
        {
            get { return _City_or_Country_Name_NX4; }
            set
            {
                _City_or_Country_Name_NX4 = value;
                MarkColumnModified("City_or_Country_Name_NX4");
            }
        }
        [Column]
        public string Rate_Table_Line_Reference_NX5
        {
            get { return _Rate_Table_Line_Reference_NX5; }
            set
            {
                _Rate_Table_Line_Reference_NX5 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX5");
            }
        }
        [Column]
        public string City_or_Country_Name_NX5
        {
            get { return _City_or_Country_Name_NX5; }
            set
            {
                _City_or_Country_Name_NX5 = value;
                MarkColumnModified("City_or_Country_Name_NX5");
            }
        }
        [Column]
        public string Rate_Table_Line_Reference_NX6
        {
            get { return _Rate_Table_Line_Reference_NX6; }
            set
            {
                _Rate_Table_Line_Reference_NX6 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX6");
            }
        }
        [Column]
        public string City_or_Country_Name_NX6
        {
            get { return _City_or_Country_Name_NX6; }
            set
            {
                _City_or_Country_Name_NX6 = value;
                MarkColumnModified("City_or_Country_Name_NX6");
            }
        }
        [Column]
        public string Rate_Table_Line_Reference_NX7
        {
            get { return _Rate_Table_Line_Reference_NX7; }
            set
            {
                _Rate_Table_Line_Reference_NX7 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX7");
            }
        }
        [Column]
        public string City_or_Country_Name_NX7
        {
            get { return _City_or_Country_Name_NX7; }
            set
            {
                _City_or_Country_Name_NX7 = value;
                MarkColumnModified("City_or_Country_Name_NX7");
            }
        }
        [Column]
        public string Rate_Table_Line_Reference_NX8
        {
            get { return _Rate_Table_Line_Reference_NX8; }
            set
            {
                _Rate_Table_Line_Reference_NX8 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX8");
            }
        }
        [Column]
        public string City_or_Country_Name_NX8
        {
            get { return _City_or_Country_Name_NX8; }
            set
            {
                _City_or_Country_Name_NX8 = value;
                MarkColumnModified("City_or_Country_Name_NX8");
            }
        }
        [Column]
        public string Rate_Table_Line_Reference_NX9
        {
            get { return _Rate_Table_Line_Reference_NX9; }
            set
            {
                _Rate_Table_Line_Reference_NX9 = value;
                MarkColumnModified("Rate_Table_Line_Reference_NX9");
            }
        }
        /// <summary>
        /// Last slot; like the other string setters, it accepts null and empty values as they are,
        /// with no length or format check.
        /// </summary>
        [Column]
        public string City_or_Country_Name_NX9
        {
            get { return _City_or_Country_Name_NX9; }
            set
            {
                _City_or_Country_Name_NX9 = value;
                MarkColumnModified("City_or_Country_Name_NX9");
            }
        }
        /// <summary>
        /// Not a column: [Ignore] keeps it out of reads and writes, and nothing in this class
        /// assigns it, so it stays null unless other code sets it. Setting it does not update
        /// QTel5000MainGUID. Because the class is [Serializable], a record with this set serializes
        /// the whole parent object with it.
        /// </summary>
        [ForeignKey(SourceColumn = "QTel5000MainGUID", TargetTable = "QTel5000Main", TargetColumn = "GUID")]
        [Ignore]
        public QTel5000Main QTel5000MainRecord { get; set; }
    }
}
