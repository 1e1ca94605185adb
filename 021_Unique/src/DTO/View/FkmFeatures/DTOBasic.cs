/*
 * Represents one row of the FkmFeatures view. It links the row's own GUID to an Fkm GUID, a button
 * number, a feature code feature GUID and a feature key map feature GUID, along with feature and
 * manufacturer feature names, switch type, category, and three optional values. Activator,
 * Indicator and GroupNumber are nullable, so they can hold null apart from false or zero.
 * ButtonNumber, SwitchType and Category are plain value types that start at zero on a new
 * instance. Each of the twelve properties names its column in a reflection attribute and an NPoco
 * attribute.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.FkmFeatures
{ 
    /// <summary>
    /// Both attributes name the FkmFeatures view. Inside this class the simple name Activator
    /// resolves to the property, not the framework type, so code added here needs the full name
    /// System.Activator to reach that type.
    /// </summary>
    [TableOrView("FkmFeatures")]
    [TableName("FkmFeatures")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField {


        ///<summary>
        /// GUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"), Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        /// FkmGUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FkmGUID"), Unique.Lib.NPoco.Column("FkmGUID")]
        public Guid FkmGUID { get; set; }

        ///<summary>
        /// ButtonNumber
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("ButtonNumber"), Unique.Lib.NPoco.Column("ButtonNumber")]
        public short ButtonNumber { get; set; }

        ///<summary>
        /// SwitchType
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Switch_Type"), Unique.Lib.NPoco.Column("Switch_Type")]
        public byte SwitchType { get; set; }

        ///<summary>
        /// FeatureCodeFeatureGUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FeatureCodeFeatureGUID"), Unique.Lib.NPoco.Column("FeatureCodeFeatureGUID")]
        public Guid FeatureCodeFeatureGUID { get; set; }

        ///<summary>
        /// FeatureName
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Feature_Name"), Unique.Lib.NPoco.Column("Feature_Name")]
        public string FeatureName { get; set; }

        ///<summary>
        /// FeatureKeyMapFeatureGUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("FeatureKeyMapFeatureGUID"), Unique.Lib.NPoco.Column("FeatureKeyMapFeatureGUID")]
        public Guid FeatureKeyMapFeatureGUID { get; set; }

        ///<summary>
        /// ManufacturerFeatureName
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Manufacturer_Feature_Name"), Unique.Lib.NPoco.Column("Manufacturer_Feature_Name")]
        public string ManufacturerFeatureName { get; set; }

        ///<summary>
        /// Activator
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Activator"), Unique.Lib.NPoco.Column("Activator")]
        public bool? Activator { get; set; }

        ///<summary>
        /// Indicator
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Indicator"), Unique.Lib.NPoco.Column("Indicator")]
        public bool? Indicator { get; set; }

        ///<summary>
        /// GroupNumber
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GroupNumber"), Unique.Lib.NPoco.Column("GroupNumber")]
        public byte? GroupNumber { get; set; }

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
            // MemberwiseClone copies the Guid, short, byte and nullable values and shares the
            // immutable strings, so the copy is independent of the original.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
