/*
 * Maps one SwitchFeatureCode row to an object through NPoco's attributes and the program's
 * reflection attributes, which repeat the same names on each property. The row is identified by
 * three columns together rather than by GUID. The properties have no logic of their own, and Copy
 * supplies a separate instance that Compare.IsMatch can check against the source.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;

namespace Unique.DTO.Table.SwitchFeatureCode {
    /// <summary>
    /// NPoco's key lists Feature_Category, Feature_GUID and Switch_Type in one comma-separated
    /// string, and the reflection PrimaryKey marks sit on those same three properties, so both
    /// mappers share the composite key. ExplicitColumns limits NPoco to properties that carry its
    /// Column attribute.
    /// </summary>
    [Serializable]
    [TableOrView("SwitchFeatureCode")]
	[TableName("SwitchFeatureCode")]
	[Unique.Lib.NPoco.PrimaryKey("Feature_Category,Feature_GUID,Switch_Type")]
	[ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField

	{
		/// <summary>
		/// Has no PrimaryKey mark, so both mappers treat it as an ordinary column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Feature_GUID")]
        [Unique.Lib.NPoco.Column("Feature_GUID")]
        public Guid FeatureGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Switch_Type")]
        [Unique.Lib.NPoco.Column("Switch_Type")]
        public byte SwitchType { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Add_Feature_Code")]
        [Unique.Lib.NPoco.Column("Add_Feature_Code")]
        public string AddFeatureCode { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Delete_Feature_Code")]
        [Unique.Lib.NPoco.Column("Delete_Feature_Code")]
        public string DeleteFeatureCode { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Group_Feature_Name")]
        [Unique.Lib.NPoco.Column("Group_Feature_Name")]
        public string GroupFeatureName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Manufacturer_Feature_Name")]
        [Unique.Lib.NPoco.Column("Manufacturer_Feature_Name")]
        public string ManufacturerFeatureName { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("SwitchFeatureSectionGUID")]
        [Unique.Lib.NPoco.Column("SwitchFeatureSectionGUID")]
        public Guid? SwitchFeatureSectionGUID { get; set; }
        /// <summary>
        /// The third part of the key. The key order in the NPoco string differs from the property
        /// order here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("Feature_Category")]
        [Unique.Lib.NPoco.Column("Feature_Category")]
        public byte FeatureCategory { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Add_Sort_Order")]
        [Unique.Lib.NPoco.Column("Add_Sort_Order")]
        public int? AddSortOrder { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Delete_Sort_Order")]
        [Unique.Lib.NPoco.Column("Delete_Sort_Order")]
        public int? DeleteSortOrder { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Hybrid_Digital")]
        [Unique.Lib.NPoco.Column("Hybrid_Digital")]
        public bool HybridDigital { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("COSFeatureGUID")]
        [Unique.Lib.NPoco.Column("COSFeatureGUID")]
        public Guid? COSFeatureGUID { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Display_Name_Preference")]
        [Unique.Lib.NPoco.Column("Display_Name_Preference")]
        public byte? DisplayNamePreference { get; set; }
        [Unique.Utilities.DTO.Reflection.Column("Primary_Element_Delimiter")]
        [Unique.Lib.NPoco.Column("Primary_Element_Delimiter")]
        public string PrimaryElementDelimiter { get; set; }

		/// <summary>
		/// Makes a shallow copy with MemberwiseClone. Every property is a value type or a string,
		/// so the copy shares nothing that can be changed in place.
		/// </summary>
		public DTOBasic Copy() {
            return (DTOBasic)MemberwiseClone();
        }
	}
}
