/*
 * Describes how one imported column maps to a system field for an import template: each record
 * points at its template through FundedProgramImportTemplateGUID and holds the column's index, an
 * optional sort position, its heading caption, the target field name, and optional regular
 * expression, format string and mask texts. The class only stores these values and does not apply
 * the expression, format or mask itself. Setters report their column name to MarkColumnModified
 * after writing the field, and the constructor assigns a new GUID key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingFundedProgramImportTemplateColumnMapping")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingFundedProgramImportTemplateColumnMapping : CairsDBRecord<BillingFundedProgramImportTemplateColumnMapping>
    {
        public BillingFundedProgramImportTemplateColumnMapping()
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

        private System.Guid _FundedProgramImportTemplateGUID;
        [Column("FundedProgramImportTemplateGUID")]
        public System.Guid FundedProgramImportTemplateGUID
        {
            get { return _FundedProgramImportTemplateGUID; }
            set { _FundedProgramImportTemplateGUID = value; MarkColumnModified("FundedProgramImportTemplateGUID"); }
        }

        /// <summary>
        /// Column_Index is a short, so it holds -32768 to 32767 and is 0 on a new record, which is
        /// itself an ordinary index value rather than an unset marker.
        /// </summary>
        private short _Column_Index;
        [Column("Column_Index")]
        public short Column_Index
        {
            get { return _Column_Index; }
            set { _Column_Index = value; MarkColumnModified("Column_Index"); }
        }

        /// <summary>
        /// Sort is nullable, so an unsorted mapping stores null rather than 0; code that orders by
        /// this column has to decide where null entries fall.
        /// </summary>
        private short? _Sort;
        [Column("Sort")]
        public short? Sort
        {
            get { return _Sort; }
            set { _Sort = value; MarkColumnModified("Sort"); }
        }

        private string _Column_Heading_Caption;
        [Column("Column_Heading_Caption")]
        public string Column_Heading_Caption
        {
            get { return _Column_Heading_Caption; }
            set { _Column_Heading_Caption = value; MarkColumnModified("Column_Heading_Caption"); }
        }

        private string _Related_System_Field_Name;
        [Column("Related_System_Field_Name")]
        public string Related_System_Field_Name
        {
            get { return _Related_System_Field_Name; }
            set { _Related_System_Field_Name = value; MarkColumnModified("Related_System_Field_Name"); }
        }

        private string _Replace_Text_Regular_Expression;
        [Column("Replace_Text_Regular_Expression")]
        public string Replace_Text_Regular_Expression
        {
            get { return _Replace_Text_Regular_Expression; }
            set { _Replace_Text_Regular_Expression = value; MarkColumnModified("Replace_Text_Regular_Expression"); }
        }

        private string _Format_String;
        [Column("Format_String")]
        public string Format_String
        {
            get { return _Format_String; }
            set { _Format_String = value; MarkColumnModified("Format_String"); }
        }

        private string _Mask;
        [Column("Mask")]
        public string Mask
        {
            get { return _Mask; }
            set { _Mask = value; MarkColumnModified("Mask"); }
        }
    }
}
