/*
 * Describes the equipment image table, keyed by GUID, linked through BillableCostGuid, and holding
 * the picture as a byte array. The names appear in SchemaDef, SchemaName and the DTOBasic
 * attributes, and all three must agree.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.EquipmentImages
{
    public class SchemaDef //nice to use
    {
        public const string TableOrViewName = "EquipmentImages";
		public const string FdGUID = "GUID";
		public const string FdBillableCostGuid = "BillableCostGuid";
		public const string FdImage = "Image";
    }

    
    /// <summary>
    /// With includeTableName true, each Fn method prefixes "EquipmentImages.", so FnImage(true)
    /// gives "EquipmentImages.Image".
    /// </summary>
    public class SchemaName
    {
        
        public string TableOrViewName()
        {
            return "EquipmentImages";
        }
        
        public string FnGUID(bool includeTableName=false)
        {
            string fieldName="GUID";
            if (includeTableName)
            {
                fieldName = "EquipmentImages." + fieldName;
            }
            return fieldName;
        }
        public string FnBillableCostGuid(bool includeTableName=false)
        {
            string fieldName="BillableCostGuid";
            if (includeTableName)
            {
                fieldName = "EquipmentImages." + fieldName;
            }
            return fieldName;
        }
        public string FnImage(bool includeTableName=false)
        {
            string fieldName="Image";
            if (includeTableName)
            {
                fieldName = "EquipmentImages." + fieldName;
            }
            return fieldName;
        }
    }


    [Serializable]
    [TableOrView("EquipmentImages")]
    [TableName("EquipmentImages")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase,GUIDField
	{
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("BillableCostGuid")]
        [Unique.Lib.NPoco.Column("BillableCostGuid")]
        public Guid BillableCostGuid { get; set; }

        /// <summary>
        /// Holds the full image content in one array.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Image")]
        [Unique.Lib.NPoco.Column("Image")]
        public byte[] Image { get; set; }

		/// <summary>
		/// Shallow copy made by MemberwiseClone. The Image array is shared with the original, so
		/// writing into its elements through either object affects both.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
