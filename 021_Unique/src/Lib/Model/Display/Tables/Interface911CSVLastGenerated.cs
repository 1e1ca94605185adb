/*
 * Maps rows of Interface911CSVLastGenerated, each holding a function code and twenty text columns,
 * CSV_01 to CSV_20, for one directory line under one Interface911 record. The constructor assigns
 * a new GUID key through its setter because the PrimaryKey attribute turns off database-generated
 * keys. Every property follows one pattern: a private backing field, a getter, and a setter that
 * stores the value and then calls MarkColumnModified with the exact string from its Column
 * attribute.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Interface911CSVLastGenerated")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Interface911CSVLastGenerated : CairsDBRecord<Interface911CSVLastGenerated>
    {
        public Interface911CSVLastGenerated()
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
        /// Interface911GUID and DirectoryLineGUID are non-nullable, so both hold a Guid on every
        /// row; on a new instance they are the default Guid until set.
        /// </summary>
        private System.Guid _Interface911GUID;
        [Column("Interface911GUID")]
        public System.Guid Interface911GUID
        {
            get { return _Interface911GUID; }
            set { _Interface911GUID = value; MarkColumnModified("Interface911GUID"); }
        }

        private System.Guid _DirectoryLineGUID;
        [Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID
        {
            get { return _DirectoryLineGUID; }
            set { _DirectoryLineGUID = value; MarkColumnModified("DirectoryLineGUID"); }
        }

        /// <summary>
        /// Function_Code is plain text with no checks, and null is accepted.
        /// </summary>
        private string _Function_Code;
        [Column("Function_Code")]
        public string Function_Code
        {
            get { return _Function_Code; }
            set { _Function_Code = value; MarkColumnModified("Function_Code"); }
        }

        /// <summary>
        /// The twenty CSV columns are numbered with two digits, 01 to 20. The property name, the
        /// backing field and the string passed to MarkColumnModified all carry the same padded
        /// number, so writing "CSV_1" in a setter would name a column that does not match its
        /// Column attribute.
        /// </summary>
        private string _CSV_01;
        [Column("CSV_01")]
        public string CSV_01
        {
            get { return _CSV_01; }
            set { _CSV_01 = value; MarkColumnModified("CSV_01"); }
        }

        private string _CSV_02;
        [Column("CSV_02")]
        public string CSV_02
        {
            get { return _CSV_02; }
            set { _CSV_02 = value; MarkColumnModified("CSV_02"); }
        }

        private string _CSV_03;
        [Column("CSV_03")]
        public string CSV_03
        {
            get { return _CSV_03; }
            set { _CSV_03 = value; MarkColumnModified("CSV_03"); }
        }

        private string _CSV_04;
        [Column("CSV_04")]
        public string CSV_04
        {
            get { return _CSV_04; }
            set { _CSV_04 = value; MarkColumnModified("CSV_04"); }
        }

        /// <summary>
        /// Each CSV column is an independent string. Nothing here joins them, escapes commas or
        /// quotes, or limits their length, so those steps happen in whatever produces or reads the
        /// row.
        /// </summary>
        private string _CSV_05;
        [Column("CSV_05")]
        public string CSV_05
        {
            get { return _CSV_05; }
            set { _CSV_05 = value; MarkColumnModified("CSV_05"); }
        }

        private string _CSV_06;
        [Column("CSV_06")]
        public string CSV_06
        {
            get { return _CSV_06; }
            set { _CSV_06 = value; MarkColumnModified("CSV_06"); }
        }

        private string _CSV_07;
        [Column("CSV_07")]
        public string CSV_07
        {
            get { return _CSV_07; }
            set { _CSV_07 = value; MarkColumnModified("CSV_07"); }
        }

        private string _CSV_08;
        [Column("CSV_08")]
        public string CSV_08
        {
            get { return _CSV_08; }
            set { _CSV_08 = value; MarkColumnModified("CSV_08"); }
        }

        private string _CSV_09;
        [Column("CSV_09")]
        public string CSV_09
        {
            get { return _CSV_09; }
            set { _CSV_09 = value; MarkColumnModified("CSV_09"); }
        }

        private string _CSV_10;
        [Column("CSV_10")]
        public string CSV_10
        {
            get { return _CSV_10; }
            set { _CSV_10 = value; MarkColumnModified("CSV_10"); }
        }

        /// <summary>
        /// From CSV_11 on the pattern repeats unchanged, so adding a column means copying the
        /// field, the Column attribute and the setter's column string together.
        /// </summary>
        private string _CSV_11;
        [Column("CSV_11")]
        public string CSV_11
        {
            get { return _CSV_11; }
            set { _CSV_11 = value; MarkColumnModified("CSV_11"); }
        }

        private string _CSV_12;
        [Column("CSV_12")]
        public string CSV_12
        {
            get { return _CSV_12; }
            set { _CSV_12 = value; MarkColumnModified("CSV_12"); }
        }

        private string _CSV_13;
        [Column("CSV_13")]
        public string CSV_13
        {
            get { return _CSV_13; }
            set { _CSV_13 = value; MarkColumnModified("CSV_13"); }
        }

        private string _CSV_14;
        [Column("CSV_14")]
        public string CSV_14
        {
            get { return _CSV_14; }
            set { _CSV_14 = value; MarkColumnModified("CSV_14"); }
        }

        private string _CSV_15;
        [Column("CSV_15")]
        public string CSV_15
        {
            get { return _CSV_15; }
            set { _CSV_15 = value; MarkColumnModified("CSV_15"); }
        }

        private string _CSV_16;
        [Column("CSV_16")]
        public string CSV_16
        {
            get { return _CSV_16; }
            set { _CSV_16 = value; MarkColumnModified("CSV_16"); }
        }

        private string _CSV_17;
        [Column("CSV_17")]
        public string CSV_17
        {
            get { return _CSV_17; }
            set { _CSV_17 = value; MarkColumnModified("CSV_17"); }
        }

        private string _CSV_18;
        [Column("CSV_18")]
        public string CSV_18
        {
            get { return _CSV_18; }
            set { _CSV_18 = value; MarkColumnModified("CSV_18"); }
        }

        private string _CSV_19;
        [Column("CSV_19")]
        public string CSV_19
        {
            get { return _CSV_19; }
            set { _CSV_19 = value; MarkColumnModified("CSV_19"); }
        }

        /// <summary>
        /// CSV_20 is the last numbered column, so this record has no place to store a twenty-first
        /// value.
        /// </summary>
        private string _CSV_20;
        [Column("CSV_20")]
        public string CSV_20
        {
            get { return _CSV_20; }
            set { _CSV_20 = value; MarkColumnModified("CSV_20"); }
        }
    }
}
