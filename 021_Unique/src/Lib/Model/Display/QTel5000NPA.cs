/*
 * Maps one row of the QTel5000NPA table: a key, a link to its QTel5000Main parent, four
 * identifying text columns, thirty-six positional Table_Entry columns numbered 01 to 36, and an
 * Effective_Date. Each setter stores its field and then passes the property's own name to
 * MarkColumnModified on the CairsDBRecord base. The constructor triggers the first such call by
 * generating GUID. A row is tied to its parent only by the value placed in QTel5000MainGUID; the
 * QTel5000MainRecord object lies outside the column mapping and is not filled here.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Forty-two columns are mapped, all from properties carrying [Column]. With ExplicitColumns in
    /// force, a new property added without that attribute would be neither read nor written.
    /// </summary>
    [System.Serializable]
    [TableName("QTel5000NPA")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class QTel5000NPA : CairsDBRecord<QTel5000NPA>
    {
        /// <summary>
        /// _Effective_Date is a DateTime value type, so on an object where Effective_Date was never
        /// set it holds DateTime.MinValue rather than null; the string fields start out null.
        /// </summary>
        private System.Guid _GUID;
        private string _Table_Type_Identifier;
        private System.Guid _QTel5000MainGUID;
        private string _Client_File_Identification;
        private string _End_Of_Table_Flag;
        private string _Record_Sequence_Number;
        private string _Table_Entry_01;
        private string _Table_Entry_02;
        private string _Table_Entry_03;
        private string _Table_Entry_04;
        private string _Table_Entry_05;
        private string _Table_Entry_06;
        private string _Table_Entry_07;
        private string _Table_Entry_08;
        private string _Table_Entry_09;
        private string _Table_Entry_10;
        private string _Table_Entry_11;
        private string _Table_Entry_12;
        private string _Table_Entry_13;
        private string _Table_Entry_14;
        private string _Table_Entry_15;
        private string _Table_Entry_16;
        private string _Table_Entry_17;
        private string _Table_Entry_18;
        private string _Table_Entry_19;
        private string _Table_Entry_20;
        private string _Table_Entry_21;
        private string _Table_Entry_22;
        private string _Table_Entry_23;
        private string _Table_Entry_24;
        private string _Table_Entry_25;
        private string _Table_Entry_26;
        private string _Table_Entry_27;
        private string _Table_Entry_28;
        private string _Table_Entry_29;
        private string _Table_Entry_30;
        private string _Table_Entry_31;
        private string _Table_Entry_32;
        private string _Table_Entry_33;
        private string _Table_Entry_34;
        private string _Table_Entry_35;
        private string _Table_Entry_36;
        private System.DateTime _Effective_Date;

        /// <summary>
        /// Generates a new key through the property, so a freshly built row already has GUID
        /// reported as modified. Any code that later assigns GUID, such as when filling the object
        /// from a stored row, replaces it.
        /// </summary>
        public QTel5000NPA()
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
        /// Free text here; the class does not restrict which values appear or tie them to a fixed
        /// list.
        /// </summary>
        [Column]
        public string Table_Type_Identifier
        {
            get { return _Table_Type_Identifier; }
            set
            {
                _Table_Type_Identifier = value;
                MarkColumnModified("Table_Type_Identifier");
            }
        }
        /// <summary>
        /// Parent key, set by the caller from an existing QTel5000Main.GUID, and named as the
        /// source column by the ForeignKey attribute on QTel5000MainRecord. As a Guid value it
        /// holds a copy, so it must be set after the parent's key is settled.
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
        /// <summary>
        /// Stored as given; this class does no trimming and sets no length limit.
        /// </summary>
        [Column]
        public string Client_File_Identification
        {
            get { return _Client_File_Identification; }
            set
            {
                _Client_File_Identification = value;
                MarkColumnModified("Client_File_Identification");
            }
        }
        /// <summary>
        /// A string rather than a bool, so code that tests it must compare against whatever text
        /// the rows carry. The class gives it no default, so it stays null on a new object.
        /// </summary>
        [Column]
        public string End_Of_Table_Flag
        {
            get { return _End_Of_Table_Flag; }
            set
            {
                _End_Of_Table_Flag = value;
                MarkColumnModified("End_Of_Table_Flag");
            }
        }
        /// <summary>
        /// Also text, so sorting rows by it is by character: '2' sorts after '10' unless the values
        /// share a width, as in '02' and '10'.
        /// </summary>
        [Column]
        public string Record_Sequence_Number
        {
            get { return _Record_Sequence_Number; }
            set
            {
                _Record_Sequence_Number = value;
                MarkColumnModified("Record_Sequence_Number");
            }
        }
        /// <summary>
        /// First of thirty-six entry slots held as separate columns. A loop over them needs the
        /// two-digit, zero-padded suffix: entry 7 is Table_Entry_07, not Table_Entry_7, which
        /// i.ToString("00") produces.
        /// </summary>
        [Column]
        public string Table_Entry_01
        {
            get { return _Table_Entry_01; }
            set
            {
                _Table_Entry_01 = value;
                MarkColumnModified("Table_Entry_01");
            }
        }
        [Column]
        public string Table_Entry_02
        {
            get { return _Table_Entry_02; }
            set
            {
                _Table_Entry_02 = value;
                MarkColumnModified("Table_Entry_02");
            }
        }
        [Column]
        public string Table_Entry_03
        {
            get { return _Table_Entry_03; }
            set
            {
                _Table_Entry_03 = value;
                MarkColumnModified("Table_Entry_03");
            }
        }
        [Column]
        public string Table_Entry_04
        {
            get { return _Table_Entry_04; }
            set
            {
                _Table_Entry_04 = value;
                MarkColumnModified("Table_Entry_04");
            }
        }
        [Column]
        public string Table_Entry_05
        {
            get { return _Table_Entry_05; }
            set
            {
                _Table_Entry_05 = value;
                MarkColumnModified("Table_Entry_05");
            }
        }
        [Column]
        public string Table_Entry_06
        {
            get { return _Table_Entry_06; }
            set
            {
                _Table_Entry_06 = value;
                MarkColumnModified("Table_Entry_06");
            }
        }
        [Column]
        public string Table_Entry_07
        {
            get { return _Table_Entry_07; }
            set
            {
                _Table_Entry_07 = value;
                MarkColumnModified("Table_Entry_07");
            }
        }
        [Column]
        public string Table_Entry_08
        {
            get { return _Table_Entry_08; }
            set
            {
                _Table_Entry_08 = value;
                MarkColumnModified("Table_Entry_08");
            }
        }
        [Column]
        public string Table_Entry_09
        {
            get { return _Table_Entry_09; }
            set
            {
                _Table_Entry_09 = value;
                MarkColumnModified("Table_Entry_09");
            }
        }
        /// <summary>
        /// From here the suffixes need no padding. The same i.ToString("00") naming covers 1 to 36,
        /// but for i = 37 it yields Table_Entry_37, which has no property.
        /// </summary>
        [Column]
        public string Table_Entry_10
        {
            get { return _Table_Entry_10; }
            set
            {
                _Table_Entry_10 = value;
                MarkColumnModified("Table_Entry_10");
            }
        }
        [Column]
        public string Table_Entry_11
        {
            get { return _Table_Entry_11; }
            set
            {
                _Table_Entry_11 = value;
                MarkColumnModified("Table_Entry_11");
            }
        }
        [Column]
        public string Table_Entry_12
        {
            get { return _Table_Entry_12; }
            set
            {
                _Table_Entry_12 = value;
                MarkColumnModified("Table_Entry_12");
            }
        }
        [Column]
        public string Table_Entry_13
        {
            get { return _Table_Entry_13; }
            set
            {
                _Table_Entry_13 = value;
                MarkColumnModified("Table_Entry_13");
            }
        }
        [Column]
        public string Table_Entry_14
        {
            get { return _Table_Entry_14; }
            set
            {
                _Table_Entry_14 = value;
                MarkColumnModified("Table_Entry_14");
            }
        }
        [Column]
        public string Table_Entry_15
        {
            get { return _Table_Entry_15; }
            set
            {
                _Table_Entry_15 = value;
                MarkColumnModified("Table_Entry_15");
            }
        }
        [Column]
        public string Table_Entry_16
        {
            get { return _Table_Entry_16; }
            set
            {
                _Table_Entry_16 = value;
                MarkColumnModified("Table_Entry_16");
            }
        }
        [Column]
        public string Table_Entry_17
        {
            get { return _Table_Entry_17; }
            set
            {
                _Table_Entry_17 = value;
                MarkColumnModified("Table_Entry_17");
            }
        }
        [Column]
        public string Table_Entry_18
        {
            get { return _Table_Entry_18; }
            set
            {
                _Table_Entry_18 = value;
                MarkColumnModified("Table_Entry_18");
            }
        }
        [Column]
        public string Table_Entry_19
        {
            get { return _Table_Entry_19; }
            set
            {
                _Table_Entry_19 = value;
                MarkColumnModified("Table_Entry_19");
            }
        }
        [Column]
        public string Table_Entry_20
        {
            get { return _Table_Entry_20; }
            set
            {
                _Table_Entry_20 = value;
                MarkColumnModified("Table_Entry_20");
            }
        }
        /// <summary>
        /// Entries do not check one another: setting one does not shift, clear or validate its
        /// neighbours, and empty slots between filled ones are allowed.
        /// </summary>
        [Column]
        public string Table_Entry_21
        {
            get { return _Table_Entry_21; }
            set
            {
                _Table_Entry_21 = value;
                MarkColumnModified("Table_Entry_21");
            }
        }
        [Column]
        public string Table_Entry_22
        {
            get { return _Table_Entry_22; }
            set
            {
                _Table_Entry_22 = value;
                MarkColumnModified("Table_Entry_22");
            }
        }
        [Column]
        public string Table_Entry_23
        {
            get { return _Table_Entry_23; }
            set
            {
                _Table_Entry_23 = value;
                MarkColumnModified("Table_Entry_23");
            }
        }
        [Column]
        public string Table_Entry_24
        {
            get { return _Table_Entry_24; }
            set
            {
                _Table_Entry_24 = value;
                MarkColumnModified("Table_Entry_24");
            }
        }
        [Column]
        public string Table_Entry_25
        {
            get { return _Table_Entry_25; }
            set
            {
                _Table_Entry_25 = value;
                MarkColumnModified("Table_Entry_25");
            }
        }
        [Column]
        public string Table_Entry_26
        {
            get { return _Table_Entry_26; }
            set
            {
                _Table_Entry_26 = value;
                MarkColumnModified("Table_Entry_26");
            }
        }
        [Column]
        public string Table_Entry_27
        {
            get { return _Table_Entry_27; }
            set
            {
                _Table_Entry_27 = value;
                MarkColumnModified("Table_Entry_27");
            }
        }
        [Column]
        public string Table_Entry_28
        {
            get { return _Table_Entry_28; }
            set
            {
                _Table_Entry_28 = value;
                MarkColumnModified("Table_Entry_28");
            }
        }
        [Column]
        public string Table_Entry_29
        {
            get { return _Table_Entry_29; }
            set
            {
                _Table_Entry_29 = value;
                MarkColumnModified("Table_Entry_29");
            }
        }
        [Column]
        public string Table_Entry_30
        {
            get { return _Table_Entry_30; }
            set
            {
                _Table_Entry_30 = value;
                MarkColumnModified("Table_Entry_30");
            }
        }
        [Column]
        public string Table_Entry_31
        {
            get { return _Table_Entry_31; }
            set
            {
                _Table_Entry_31 = value;
                MarkColumnModified("Table_Entry_31");
            }
        }
        [Column]
        public string Table_Entry_32
        {
            get { return _Table_Entry_32; }
            set
            {
                _Table_Entry_32 = value;
                MarkColumnModified("Table_Entry_32");
            }
        }
        [Column]
        public string Table_Entry_33
        {
            get { return _Table_Entry_33; }
            set
            {
                _Table_Entry_33 = value;
                MarkColumnModified("Table_Entry_33");
            }
        }
        [Column]
        public string Table_Entry_34
        {
            get { return _Table_Entry_34; }
            set
            {
                _Table_Entry_34 = value;
                MarkColumnModified("Table_Entry_34");
            }
        }
        [Column]
        public string Table_Entry_35
        {
            get { return _Table_Entry_35; }
            set
            {
                _Table_Entry_35 = value;
                MarkColumnModified("Table_Entry_35");
            }
        }
        /// <summary>
        /// Last entry slot. Nothing in the class records how many slots are in use, so a reader
        /// must look at the values themselves to tell which are filled.
        /// </summary>
        [Column]
        public string Table_Entry_36
        {
            get { return _Table_Entry_36; }
            set
            {
                _Table_Entry_36 = value;
                MarkColumnModified("Table_Entry_36");
            }
        }
        /// <summary>
        /// Non-nullable, so a row saved without setting it sends DateTime.MinValue. Whether the
        /// database column accepts that depends on its date type.
        /// </summary>
        [Column]
        public System.DateTime Effective_Date
        {
            get { return _Effective_Date; }
            set
            {
                _Effective_Date = value;
                MarkColumnModified("Effective_Date");
            }
        }
        /// <summary>
        /// Navigation object with no column: [Ignore] keeps it out of reads and writes, and nothing
        /// in this class assigns it, so it stays null unless other code sets it. Setting it does
        /// not update QTel5000MainGUID, so the two can disagree if only one is changed.
        /// </summary>
        [ForeignKey(SourceColumn = "QTel5000MainGUID", TargetTable = "QTel5000Main", TargetColumn = "GUID")]
        [Ignore]
        public QTel5000Main QTel5000MainRecord { get; set; }
    }
}
