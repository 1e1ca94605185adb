/*
 * Maps rows of the BillOverlay table to objects and back, and gives small helpers for working with
 * those objects. DTOBasic carries one property per column, and each property has two column
 * attributes: one for the project's own reflection mapper and one for NPoco. Copy produces a
 * shallow duplicate. Compare.IsMatch checks two instances field by field. Query.GetHelper hands
 * out a query object tied to this DTO and to the SchemaName column-name helper. ImageBinaryData is
 * the one mapped column that IsMatch leaves out, so two rows that differ only in image bytes still
 * count as a match.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.BillOverlay
{
    /// <summary>
    /// Because of NPoco.ExplicitColumns, NPoco maps only properties that carry an NPoco.Column
    /// attribute. A new property left without that attribute is ignored by NPoco, even though the
    /// property name might look like a column.
    /// </summary>
    [Serializable]
    [TableOrView("BillOverlay"), NPoco.TableName("BillOverlay"), NPoco.PrimaryKey("GUID"), NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the primary key for both mappers, so a change to the key must be made in the
        /// class-level NPoco.PrimaryKey and in this attribute together.
        /// </summary>
        [PrimaryKey, Column("GUID"), NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Column("Overlay_Name"), NPoco.Column("Overlay_Name")]
        public string OverlayName { get; set; }

        [Column("Element_Type"), NPoco.Column("Element_Type")]
        public short ElementType { get; set; }

        [Column("Page_Range"), NPoco.Column("Page_Range")]
        public byte PageRange { get; set; }

        [Column("Left_Position"), NPoco.Column("Left_Position")]
        public float LeftPosition { get; set; }

        [Column("Top_Position"), NPoco.Column("Top_Position")]
        public float TopPosition { get; set; }

        /// <summary>
        /// LineLength, LineThickness, FontSize and FontStyle are nullable, so a database NULL comes
        /// through as null rather than as zero.
        /// </summary>
        [Column("Line_Length"), NPoco.Column("Line_Length")]
        public float? LineLength { get; set; }

        [Column("Line_Thickness"), NPoco.Column("Line_Thickness")]
        public float? LineThickness { get; set; }

        [Column("Text"), NPoco.Column("Text")]
        public string Text { get; set; }

        [Column("Font_Name"), NPoco.Column("Font_Name")]
        public string FontName { get; set; }

        [Column("Font_Size"), NPoco.Column("Font_Size")]
        public float? FontSize { get; set; }

        [Column("Font_Style"), NPoco.Column("Font_Style")]
        public int? FontStyle { get; set; }

        [Column("Image_File_Name"), NPoco.Column("Image_File_Name")]
        public string ImageFileName { get; set; }

        /// <summary>
        /// Copy shares this array with the original, and IsMatch never looks at it.
        /// </summary>
        [Column("Image_Binary_Data"), NPoco.Column("Image_Binary_Data")]
        public byte[] ImageBinaryData { get; set; }

        /// <summary>
        /// Both inclusion dates are nullable, so either end of the range can be missing.
        /// </summary>
        [Column("Element_Inclusion_Start_Date"), NPoco.Column("Element_Inclusion_Start_Date")]
        public DateTime? ElementInclusionStartDate { get; set; }

        [Column("Element_Inclusion_End_Date"), NPoco.Column("Element_Inclusion_End_Date")]
        public DateTime? ElementInclusionEndDate { get; set; }

        /// <summary>
        /// MemberwiseClone copies every field as it stands. Strings cannot be changed, so sharing
        /// them is harmless. The ImageBinaryData array, however, is the same object in both
        /// instances: writing into copy.ImageBinaryData[0] also changes the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first field that differs. If either argument is null, reading its
        /// properties throws a NullReferenceException. Strings are compared by value, and nullable
        /// fields match when both are null. Floats are compared exactly, so 1.0f and 1.0000001f
        /// differ, and NaN never equals itself.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.OverlayName != second.OverlayName) return false;
            if (first.ElementType != second.ElementType) return false;
            if (first.PageRange != second.PageRange) return false;
            if (first.LeftPosition != second.LeftPosition) return false;
            if (first.TopPosition != second.TopPosition) return false;
            if (first.LineLength != second.LineLength) return false;
            if (first.LineThickness != second.LineThickness) return false;
            if (first.Text != second.Text) return false;
            if (first.FontName != second.FontName) return false;
            if (first.FontSize != second.FontSize) return false;
            if (first.FontStyle != second.FontStyle) return false;
            if (first.ImageFileName != second.ImageFileName) return false;
            if (first.ElementInclusionStartDate != second.ElementInclusionStartDate) return false;
            if (first.ElementInclusionEndDate != second.ElementInclusionEndDate) return false;

            return true;
        }
    }

        /// <summary>
        /// GetHelper creates a new InstanceTableQuery on every call; nothing is cached.
        /// </summary>
        public class Query : CommonTableQuery<DTOBasic>
        {
            public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
            {
                return new InstanceTableQuery<DTOBasic, SchemaName>();
            }
        }
}
