/*
 * Maps one cell of a custom report template. It holds a generated key, the template key, and row
 * and column keys, along with its text and nullable byte codes for data and layout. It also holds
 * optional related table and field names, an optional custom field key, a multiplier, and font and
 * wrap flags. Every property stores its field and then reports its column name through
 * MarkColumnModified. A cell holds Guid values in RowGUID and ColumnGUID, not the short Row_Index
 * and Column_Index numbers kept on the row and column records.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomReportTemplateCell")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomReportTemplateCell : CairsDBRecord<CustomReportTemplateCell>
    {
        /// <summary>
        /// The key is generated per instance since AutoIncrement is false.
        /// </summary>
        public CustomReportTemplateCell()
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

        private System.Guid _CustomReportTemplateGUID;
        [Column("CustomReportTemplateGUID")]
        public System.Guid CustomReportTemplateGUID
        {
            get { return _CustomReportTemplateGUID; }
            set { _CustomReportTemplateGUID = value; MarkColumnModified("CustomReportTemplateGUID"); }
        }

        /// <summary>
        /// RowGUID and ColumnGUID are non-nullable, so a cell always carries both. An unset one
        /// reads as Guid.Empty.
        /// </summary>
        private System.Guid _RowGUID;
        [Column("RowGUID")]
        public System.Guid RowGUID
        {
            get { return _RowGUID; }
            set { _RowGUID = value; MarkColumnModified("RowGUID"); }
        }

        private System.Guid _ColumnGUID;
        [Column("ColumnGUID")]
        public System.Guid ColumnGUID
        {
            get { return _ColumnGUID; }
            set { _ColumnGUID = value; MarkColumnModified("ColumnGUID"); }
        }

        /// <summary>
        /// Free text, stored as given, null included.
        /// </summary>
        private string _Cell_Text;
        [Column("Cell_Text")]
        public string Cell_Text
        {
            get { return _Cell_Text; }
            set { _Cell_Text = value; MarkColumnModified("Cell_Text"); }
        }

        /// <summary>
        /// Data_Position, Data_Category and Special_Data_Value are nullable byte codes. Null is
        /// distinct from 0, and the setter accepts any value from 0 to 255 without checking.
        /// </summary>
        private byte? _Data_Position;
        [Column("Data_Position")]
        public byte? Data_Position
        {
            get { return _Data_Position; }
            set { _Data_Position = value; MarkColumnModified("Data_Position"); }
        }

        private byte? _Data_Category;
        [Column("Data_Category")]
        public byte? Data_Category
        {
            get { return _Data_Category; }
            set { _Data_Category = value; MarkColumnModified("Data_Category"); }
        }

        private byte? _Special_Data_Value;
        [Column("Special_Data_Value")]
        public byte? Special_Data_Value
        {
            get { return _Special_Data_Value; }
            set { _Special_Data_Value = value; MarkColumnModified("Special_Data_Value"); }
        }

        /// <summary>
        /// Related_Table_Data and Related_Field_Data are strings with no validation in this class.
        /// </summary>
        private string _Related_Table_Data;
        [Column("Related_Table_Data")]
        public string Related_Table_Data
        {
            get { return _Related_Table_Data; }
            set { _Related_Table_Data = value; MarkColumnModified("Related_Table_Data"); }
        }

        private string _Related_Field_Data;
        [Column("Related_Field_Data")]
        public string Related_Field_Data
        {
            get { return _Related_Field_Data; }
            set { _Related_Field_Data = value; MarkColumnModified("Related_Field_Data"); }
        }

        /// <summary>
        /// An optional Guid, where null leaves the cell without this link.
        /// </summary>
        private System.Guid? _WorkOrderCustomFieldGUID;
        [Column("WorkOrderCustomFieldGUID")]
        public System.Guid? WorkOrderCustomFieldGUID
        {
            get { return _WorkOrderCustomFieldGUID; }
            set { _WorkOrderCustomFieldGUID = value; MarkColumnModified("WorkOrderCustomFieldGUID"); }
        }

        /// <summary>
        /// A nullable byte code whose values are not interpreted in this class.
        /// </summary>
        private byte? _Data_Aggregate_Option;
        [Column("Data_Aggregate_Option")]
        public byte? Data_Aggregate_Option
        {
            get { return _Data_Aggregate_Option; }
            set { _Data_Aggregate_Option = value; MarkColumnModified("Data_Aggregate_Option"); }
        }

        /// <summary>
        /// Only the bottom and right border styles are stored per cell.
        /// </summary>
        private byte? _Bottom_Border_Style;
        [Column("Bottom_Border_Style")]
        public byte? Bottom_Border_Style
        {
            get { return _Bottom_Border_Style; }
            set { _Bottom_Border_Style = value; MarkColumnModified("Bottom_Border_Style"); }
        }

        private byte? _Right_Border_Style;
        [Column("Right_Border_Style")]
        public byte? Right_Border_Style
        {
            get { return _Right_Border_Style; }
            set { _Right_Border_Style = value; MarkColumnModified("Right_Border_Style"); }
        }

        /// <summary>
        /// A nullable decimal, so a factor such as 0.01 or 100 keeps its exact digits. Null is
        /// distinct from both 1 and 0, and this class applies no multiplication itself.
        /// </summary>
        private decimal? _Multiply_By;
        [Column("Multiply_By")]
        public decimal? Multiply_By
        {
            get { return _Multiply_By; }
            set { _Multiply_By = value; MarkColumnModified("Multiply_By"); }
        }

        /// <summary>
        /// The font size is a nullable byte, so it cannot exceed 255, and null means no size is
        /// stored.
        /// </summary>
        private byte? _Font_Size;
        [Column("Font_Size")]
        public byte? Font_Size
        {
            get { return _Font_Size; }
            set { _Font_Size = value; MarkColumnModified("Font_Size"); }
        }

        /// <summary>
        /// The four bool flags (bold, italic, underline, wrap) are not nullable and are false on a
        /// new instance.
        /// </summary>
        private bool _Font_Bold;
        [Column("Font_Bold")]
        public bool Font_Bold
        {
            get { return _Font_Bold; }
            set { _Font_Bold = value; MarkColumnModified("Font_Bold"); }
        }

        private bool _Font_Italic;
        [Column("Font_Italic")]
        public bool Font_Italic
        {
            get { return _Font_Italic; }
            set { _Font_Italic = value; MarkColumnModified("Font_Italic"); }
        }

        private bool _Font_Underline;
        [Column("Font_Underline")]
        public bool Font_Underline
        {
            get { return _Font_Underline; }
            set { _Font_Underline = value; MarkColumnModified("Font_Underline"); }
        }

        private bool _Wrap_Text;
        [Column("Wrap_Text")]
        public bool Wrap_Text
        {
            get { return _Wrap_Text; }
            set { _Wrap_Text = value; MarkColumnModified("Wrap_Text"); }
        }
    }
}
