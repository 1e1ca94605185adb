/*
 * Maps one BillOverlay row describing an element placed on a page: its overlay name, element type,
 * page range, left and top position, optional line length and thickness, text with font name, size
 * and style, an image file name and image bytes, and an optional window of inclusion dates. The
 * constructor generates the GUID key, and each setter stores its value before calling
 * MarkColumnModified with its column name. Nothing in the class checks that the fields fit the
 * element type, so any of them can be set on any row.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillOverlay")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillOverlay : CairsDBRecord<BillOverlay>
    {
        public BillOverlay()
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

        private string _Overlay_Name;
        [Column("Overlay_Name")]
        public string Overlay_Name
        {
            get { return _Overlay_Name; }
            set { _Overlay_Name = value; MarkColumnModified("Overlay_Name"); }
        }

        /// <summary>
        /// A short, so values from -32768 to 32767 fit; this class gives no meaning to the
        /// individual numbers.
        /// </summary>
        private short _Element_Type;
        [Column("Element_Type")]
        public short Element_Type
        {
            get { return _Element_Type; }
            set { _Element_Type = value; MarkColumnModified("Element_Type"); }
        }

        /// <summary>
        /// A byte holds 0 to 255 only; an int has to be cast to assign it, and in an unchecked
        /// context (byte)300 becomes 44.
        /// </summary>
        private byte _Page_Range;
        [Column("Page_Range")]
        public byte Page_Range
        {
            get { return _Page_Range; }
            set { _Page_Range = value; MarkColumnModified("Page_Range"); }
        }

        /// <summary>
        /// Left_Position and Top_Position are non-nullable floats, so both read 0 on a new
        /// instance; a float keeps about seven significant digits.
        /// </summary>
        private float _Left_Position;
        [Column("Left_Position")]
        public float Left_Position
        {
            get { return _Left_Position; }
            set { _Left_Position = value; MarkColumnModified("Left_Position"); }
        }

        private float _Top_Position;
        [Column("Top_Position")]
        public float Top_Position
        {
            get { return _Top_Position; }
            set { _Top_Position = value; MarkColumnModified("Top_Position"); }
        }

        private float? _Line_Length;
        [Column("Line_Length")]
        public float? Line_Length
        {
            get { return _Line_Length; }
            set { _Line_Length = value; MarkColumnModified("Line_Length"); }
        }

        private float? _Line_Thickness;
        [Column("Line_Thickness")]
        public float? Line_Thickness
        {
            get { return _Line_Thickness; }
            set { _Line_Thickness = value; MarkColumnModified("Line_Thickness"); }
        }

        private string _Text;
        [Column("Text")]
        public string Text
        {
            get { return _Text; }
            set { _Text = value; MarkColumnModified("Text"); }
        }

        private string _Font_Name;
        [Column("Font_Name")]
        public string Font_Name
        {
            get { return _Font_Name; }
            set { _Font_Name = value; MarkColumnModified("Font_Name"); }
        }

        private float? _Font_Size;
        [Column("Font_Size")]
        public float? Font_Size
        {
            get { return _Font_Size; }
            set { _Font_Size = value; MarkColumnModified("Font_Size"); }
        }

        private int? _Font_Style;
        [Column("Font_Style")]
        public int? Font_Style
        {
            get { return _Font_Style; }
            set { _Font_Style = value; MarkColumnModified("Font_Style"); }
        }

        private string _Image_File_Name;
        [Column("Image_File_Name")]
        public string Image_File_Name
        {
            get { return _Image_File_Name; }
            set { _Image_File_Name = value; MarkColumnModified("Image_File_Name"); }
        }

        /// <summary>
        /// The setter stores the array reference it is given, so changing the array's contents
        /// afterwards does not call MarkColumnModified; assign the property again to mark the
        /// column.
        /// </summary>
        private byte[] _Image_Binary_Data;
        [Column("Image_Binary_Data")]
        public byte[] Image_Binary_Data
        {
            get { return _Image_Binary_Data; }
            set { _Image_Binary_Data = value; MarkColumnModified("Image_Binary_Data"); }
        }

        /// <summary>
        /// The start and end dates are independent nullables; the setters do not check that the
        /// start comes before the end, so either can be null and they can be in any order.
        /// </summary>
        private System.DateTime? _Element_Inclusion_Start_Date;
        [Column("Element_Inclusion_Start_Date")]
        public System.DateTime? Element_Inclusion_Start_Date
        {
            get { return _Element_Inclusion_Start_Date; }
            set { _Element_Inclusion_Start_Date = value; MarkColumnModified("Element_Inclusion_Start_Date"); }
        }

        private System.DateTime? _Element_Inclusion_End_Date;
        [Column("Element_Inclusion_End_Date")]
        public System.DateTime? Element_Inclusion_End_Date
        {
            get { return _Element_Inclusion_End_Date; }
            set { _Element_Inclusion_End_Date = value; MarkColumnModified("Element_Inclusion_End_Date"); }
        }
    }
}
