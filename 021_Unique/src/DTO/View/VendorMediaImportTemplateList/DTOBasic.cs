/*
 * Maps one row of VendorMediaImportTemplateList to a serializable object describing a template
 * column: its import index and name, the column it relates to, optional billable cost links, a
 * mask, an alternate name and a row filter, plus a parallel set of AltMap columns. Each property
 * carries a Column attribute from both mapping libraries naming the same column. Copy returns a
 * clone that can be changed without affecting the original.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.VendorMediaImportTemplateList
{


    [Serializable]
    [TableOrView("VendorMediaImportTemplateList")]
    [TableName("VendorMediaImportTemplateList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {


        #region GUIDField Members

        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        #endregion


        [Unique.Utilities.DTO.Reflection.Column("Template_ColumnGUID")]
        [Unique.Lib.NPoco.Column("Template_ColumnGUID")]
        public Guid TemplateColumnGUID { get; set; }


        /// <summary>
        /// ImportColumnIndex is a non-nullable Int16 (-32768 to 32767), while AltMapColumnIndex
        /// below is Int16?, so only the alternate mapping may lack an index.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Import_Column_Index")]
        [Unique.Lib.NPoco.Column("Import_Column_Index")]
        public Int16 ImportColumnIndex { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Import_Column_Name")]
        [Unique.Lib.NPoco.Column("Import_Column_Name")]
        public string ImportColumnName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Related_Column_Name")]
        [Unique.Lib.NPoco.Column("Related_Column_Name")]
        public string RelatedColumnName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("BillableCostTypeGUID")]
        [Unique.Lib.NPoco.Column("BillableCostTypeGUID")]
        public Guid? BillableCostTypeGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("BillableCostGUID")]
        [Unique.Lib.NPoco.Column("BillableCostGUID")]
        public Guid? BillableCostGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("BillableItemGUID")]
        [Unique.Lib.NPoco.Column("BillableItemGUID")]
        public Guid? BillableItemGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Mask")]
        [Unique.Lib.NPoco.Column("Mask")]
        public string Mask { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Alternate_Name")]
        [Unique.Lib.NPoco.Column("Alternate_Name")]
        public string AlternateName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Row_FilterGUID")]
        [Unique.Lib.NPoco.Column("Row_FilterGUID")]
        public Guid? RowFilterGUID { get; set; }


        /// <summary>
        /// SearchType is a nullable byte (0 to 255), so a row may carry no search type at all,
        /// which is distinct from 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Search_Type")]
        [Unique.Lib.NPoco.Column("Search_Type")]
        public byte? SearchType { get; set; }


        /// <summary>
        /// Value and EndValue are both strings, so any comparison against them as numbers or dates
        /// must convert them first.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Value")]
        [Unique.Lib.NPoco.Column("Value")]
        public string Value { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("End_Value")]
        [Unique.Lib.NPoco.Column("End_Value")]
        public string EndValue { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("Exclude_Matches")]
        [Unique.Lib.NPoco.Column("Exclude_Matches")]
        public bool? ExcludeMatches { get; set; }


        /// <summary>
        /// OrderOfExecution is Int16?, so code that sorts rows by it must decide where null values
        /// fall.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Order_Of_Execution")]
        [Unique.Lib.NPoco.Column("Order_Of_Execution")]
        public Int16? OrderOfExecution { get; set; }


        /// <summary>
        /// The AltMap properties mirror the template column GUID, related column name, mask, the
        /// three billable GUIDs and the column index; each is nullable or a string, so a row may
        /// leave the whole alternate mapping empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("AltMap_TemplateColumnGUID")]
        [Unique.Lib.NPoco.Column("AltMap_TemplateColumnGUID")]
        public Guid? AltMapTemplateColumnGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("AltMap_CAIRS_Related_Column_Name")]
        [Unique.Lib.NPoco.Column("AltMap_CAIRS_Related_Column_Name")]
        public string AltMapCAIRSRelatedColumnName { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("AltMap_Mask")]
        [Unique.Lib.NPoco.Column("AltMap_Mask")]
        public string AltMapMask { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("AltMap_BillableCostTypeGUID")]
        [Unique.Lib.NPoco.Column("AltMap_BillableCostTypeGUID")]
        public Guid? AltMapBillableCostTypeGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("AltMap_BillableCostGUID")]
        [Unique.Lib.NPoco.Column("AltMap_BillableCostGUID")]
        public Guid? AltMapBillableCostGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("AltMap_BillableItemGUID")]
        [Unique.Lib.NPoco.Column("AltMap_BillableItemGUID")]
        public Guid? AltMapBillableItemGUID { get; set; }


        [Unique.Utilities.DTO.Reflection.Column("AltMap_Column_Index")]
        [Unique.Lib.NPoco.Column("AltMap_Column_Index")]
        public Int16? AltMapColumnIndex { get; set; }

        //COLUMNS

        #region IDTOBase members

        public DTOBasic Copy()
        {
            // The clone is shallow, which is enough here because every property is a value type,
            // nullable value type or immutable string.
            return (DTOBasic)this.MemberwiseClone();
        }

        #endregion
    }

}
