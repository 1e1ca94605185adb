/*
 * Maps a CustomReportTemplateCell row and provides copy, comparison and query helpers for it.
 * DTOBasic ties each property to a column through both the project's reflection attributes and
 * NPoco's. Compare checks two rows across all twenty columns, and Query pairs DTOBasic with
 * SchemaName for the shared query base. Any new property needs both Column attributes and a line
 * in Compare to be mapped and compared.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using static Unique.Utilities.Extensions;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CustomReportTemplateCell
{
    /// <summary>
    /// With NPoco's ExplicitColumns, a property missing the NPoco Column attribute is not mapped.
    /// Both Column attributes on each property must carry the same name.
    /// </summary>
    [Serializable]
    [TableOrView("CustomReportTemplateCell")]
    [TableName("CustomReportTemplateCell")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        #region Column Fields
        /// <summary>
        /// The key for both mappers. It is Guid.Empty on a new instance until it is assigned.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// CustomReportTemplateGUID, RowGUID and ColumnGUID are non-nullable, so the DTO always
        /// holds a value for each, which is Guid.Empty if it is never set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("CustomReportTemplateGUID")]
        [Unique.Lib.NPoco.Column("CustomReportTemplateGUID")]
        public Guid CustomReportTemplateGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("RowGUID")]
        [Unique.Lib.NPoco.Column("RowGUID")]
        public Guid RowGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ColumnGUID")]
        [Unique.Lib.NPoco.Column("ColumnGUID")]
        public Guid ColumnGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Cell_Text")]
        [Unique.Lib.NPoco.Column("Cell_Text")]
        public string CellText { get; set; }

        /// <summary>
        /// The nullable bytes below can hold null or 0 to 255, and in Compare a null never matches
        /// 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Data_Position")]
        [Unique.Lib.NPoco.Column("Data_Position")]
        public byte? DataPosition { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Data_Category")]
        [Unique.Lib.NPoco.Column("Data_Category")]
        public byte? DataCategory { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Special_Data_Value")]
        [Unique.Lib.NPoco.Column("Special_Data_Value")]
        public byte? SpecialDataValue { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Related_Table_Data")]
        [Unique.Lib.NPoco.Column("Related_Table_Data")]
        public string RelatedTableData { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Related_Field_Data")]
        [Unique.Lib.NPoco.Column("Related_Field_Data")]
        public string RelatedFieldData { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("WorkOrderCustomFieldGUID")]
        [Unique.Lib.NPoco.Column("WorkOrderCustomFieldGUID")]
        public Guid? WorkOrderCustomFieldGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Data_Aggregate_Option")]
        [Unique.Lib.NPoco.Column("Data_Aggregate_Option")]
        public byte? DataAggregateOption { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Bottom_Border_Style")]
        [Unique.Lib.NPoco.Column("Bottom_Border_Style")]
        public byte? BottomBorderStyle { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Right_Border_Style")]
        [Unique.Lib.NPoco.Column("Right_Border_Style")]
        public byte? RightBorderStyle { get; set; }

        /// <summary>
        /// A nullable decimal. Equality compares numeric value, so 1.0 and 1.00 match in Compare,
        /// while null matches only null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Multiply_By")]
        [Unique.Lib.NPoco.Column("Multiply_By")]
        public decimal? MultiplyBy { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Font_Size")]
        [Unique.Lib.NPoco.Column("Font_Size")]
        public byte? FontSize { get; set; }

        /// <summary>
        /// The four bool flags are non-nullable and default to false on a new instance.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Font_Bold")]
        [Unique.Lib.NPoco.Column("Font_Bold")]
        public bool FontBold { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Font_Italic")]
        [Unique.Lib.NPoco.Column("Font_Italic")]
        public bool FontItalic { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Font_Underline")]
        [Unique.Lib.NPoco.Column("Font_Underline")]
        public bool FontUnderline { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Wrap_Text")]
        [Unique.Lib.NPoco.Column("Wrap_Text")]
        public bool WrapText { get; set; }
        #endregion

        #region Interface Implementations
        /// <summary>
        /// Shallow copy: value-type and nullable fields are duplicated, and the string fields share
        /// immutable references, so the copy can be changed without affecting the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
        #endregion
    }

    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing column and true only when all twenty columns match.
        /// Both arguments must be non-null, or the first property read throws
        /// NullReferenceException. CellText and the other string columns use ordinal,
        /// case-sensitive equality, so "Total" and "total" differ.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CustomReportTemplateGUID != second.CustomReportTemplateGUID)
                return false;
            if (first.RowGUID != second.RowGUID)
                return false;
            if (first.ColumnGUID != second.ColumnGUID)
                return false;
            if (first.CellText != second.CellText)
                return false;
            if (first.DataPosition != second.DataPosition)
                return false;
            if (first.DataCategory != second.DataCategory)
                return false;
            if (first.SpecialDataValue != second.SpecialDataValue)
                return false;
            if (first.RelatedTableData != second.RelatedTableData)
                return false;
            if (first.RelatedFieldData != second.RelatedFieldData)
                return false;
            if (first.WorkOrderCustomFieldGUID != second.WorkOrderCustomFieldGUID)
                return false;
            if (first.DataAggregateOption != second.DataAggregateOption)
                return false;
            if (first.BottomBorderStyle != second.BottomBorderStyle)
                return false;
            if (first.RightBorderStyle != second.RightBorderStyle)
                return false;
            if (first.MultiplyBy != second.MultiplyBy)
                return false;
            if (first.FontSize != second.FontSize)
                return false;
            if (first.FontBold != second.FontBold)
                return false;
            if (first.FontItalic != second.FontItalic)
                return false;
            if (first.FontUnderline != second.FontUnderline)
                return false;
            if (first.WrapText != second.WrapText)
                return false;
            return true;
        }
    }

    /// <summary>
    /// GetHelper creates a new InstanceTableQuery on every call, typed with DTOBasic and
    /// SchemaName.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
