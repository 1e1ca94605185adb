/*
 * Holds the BillOverlay table name and each of its column names as compile-time string constants.
 * Each value repeats the text used in the DTOBasic column attributes and in the SchemaName
 * methods, so renaming a column means editing all three places.
 */
namespace Unique.DTO.Table.BillOverlay
{
    /// <summary>
    /// Because these are const, their values are compiled into every assembly that reads them.
    /// Changing a value takes effect only after those assemblies are rebuilt.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillOverlay";

        public const string FdGUID = "GUID";

        public const string FdOverlayName = "Overlay_Name";

        public const string FdElementType = "Element_Type";

        public const string FdPageRange = "Page_Range";

        public const string FdLeftPosition = "Left_Position";

        public const string FdTopPosition = "Top_Position";

        public const string FdLineLength = "Line_Length";

        public const string FdLineThickness = "Line_Thickness";

        public const string FdText = "Text";

        public const string FdFontName = "Font_Name";

        public const string FdFontSize = "Font_Size";

        public const string FdFontStyle = "Font_Style";

        public const string FdImageFileName = "Image_File_Name";

        public const string FdImageBinaryData = "Image_Binary_Data";

        public const string FdElementInclusionStartDate = "Element_Inclusion_Start_Date";

        public const string FdElementInclusionEndDate = "Element_Inclusion_End_Date";
    }
}
