/*
 * Represents one row of the FkmFeatureManufacturer view, pairing a feature's GUID and name with a
 * manufacturer feature name, a byte switch type and a byte category. It implements IDTOBase and
 * GUIDField, and each property carries two column attributes naming the same column. The property
 * named GUID is separate from FeatureGUID, which maps to "Feature_GUID".
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.FkmFeatureManufacturer
{ 
    /// <summary>
    /// The view name is repeated in both class attributes and in SchemaDef and SchemaName; these
    /// must stay equal.
    /// </summary>
    [TableOrView("FkmFeatureManufacturer")]
    [TableName("FkmFeatureManufacturer")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField {


        ///<summary>
        /// SwitchType
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Type"), Unique.Lib.NPoco.Column("Switch_Type")]
        public byte SwitchType { get; set; }

        ///<summary>
        /// FeatureGUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Feature_GUID"), Unique.Lib.NPoco.Column("Feature_GUID")]
        public Guid FeatureGUID { get; set; }

        ///<summary>
        /// FeatureName
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Feature_Name"), Unique.Lib.NPoco.Column("Feature_Name")]
        public string FeatureName { get; set; }

        ///<summary>
        /// GUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"), Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        /// ManufacturerFeatureName
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Manufacturer_Feature_Name"), Unique.Lib.NPoco.Column("Manufacturer_Feature_Name")]
        public string ManufacturerFeatureName { get; set; }

        ///<summary>
        /// Category
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Category"), Unique.Lib.NPoco.Column("Category")]
        public byte Category { get; set; }

        /// <summary>
        /// For auto mapper
        /// </summary>
        /// <returns>DTOBasic</returns>
        public DTOBasic Copy()
        {
            // Shallow copy of byte, Guid and immutable string values, so the clone can be changed
            // on its own.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
