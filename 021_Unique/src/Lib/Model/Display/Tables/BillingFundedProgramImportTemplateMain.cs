/*
 * Holds the header settings of one import template: its name, a byte import type, a model file
 * path, how many rows precede the header, a disabled flag and an optional sheet number. The column
 * mapping and failure log records in this document refer to a template through
 * FundedProgramImportTemplateGUID, and this class generates its GUID in the constructor. Each
 * setter stores the value and then marks the matching column modified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingFundedProgramImportTemplateMain")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingFundedProgramImportTemplateMain : CairsDBRecord<BillingFundedProgramImportTemplateMain>
    {
        public BillingFundedProgramImportTemplateMain()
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

        private string _Template_Name;
        [Column("Template_Name")]
        public string Template_Name
        {
            get { return _Template_Name; }
            set { _Template_Name = value; MarkColumnModified("Template_Name"); }
        }

        /// <summary>
        /// Import_Type is a byte code from 0 to 255 that starts at 0; this class gives its values
        /// no meaning.
        /// </summary>
        private byte _Import_Type;
        [Column("Import_Type")]
        public byte Import_Type
        {
            get { return _Import_Type; }
            set { _Import_Type = value; MarkColumnModified("Import_Type"); }
        }

        private string _Model_File_Path;
        [Column("Model_File_Path")]
        public string Model_File_Path
        {
            get { return _Model_File_Path; }
            set { _Model_File_Path = value; MarkColumnModified("Model_File_Path"); }
        }

        /// <summary>
        /// Null is distinct from 0 here: null leaves the count unset, while 0 stores an explicit
        /// count of no rows; the byte type caps the count at 255.
        /// </summary>
        private byte? _Rows_Before_Header;
        [Column("Rows_Before_Header")]
        public byte? Rows_Before_Header
        {
            get { return _Rows_Before_Header; }
            set { _Rows_Before_Header = value; MarkColumnModified("Rows_Before_Header"); }
        }

        private bool _Disabled;
        [Column("Disabled")]
        public bool Disabled
        {
            get { return _Disabled; }
            set { _Disabled = value; MarkColumnModified("Disabled"); }
        }

        private short? _Sheet_Number;
        [Column("Sheet_Number")]
        public short? Sheet_Number
        {
            get { return _Sheet_Number; }
            set { _Sheet_Number = value; MarkColumnModified("Sheet_Number"); }
        }
    }
}
