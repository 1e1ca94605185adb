/*
 * Maps one row of the MatchPatternField table to an object. Each property carries two Column
 * attributes with the same column name: one is read by the project's reflection helpers and the
 * other by NPoco. ExplicitColumns limits NPoco to the attributed properties, and GUID is the
 * primary key in both layers.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.MatchPatternField
{
	[Serializable]
	[TableOrViewAttribute("MatchPatternField"), TableName("MatchPatternField"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[Unique.Utilities.DTO.Reflection.PrimaryKey, Unique.Utilities.DTO.Reflection.Column("GUID"), Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Unique.Utilities.DTO.Reflection.Column("MatchPatternLineGUID"), Unique.Lib.NPoco.Column("MatchPatternLineGUID")]
		public Guid MatchPatternLineGUID { get; set; }
		
		/// <summary>
		/// When renaming a column, change both attributes together, or the reflection layer and
		/// NPoco will read different columns.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("TableName"), Unique.Lib.NPoco.Column("TableName")]
		public string TableName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("FieldName"), Unique.Lib.NPoco.Column("FieldName")]
		public string FieldName { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Field_Start_Position"), Unique.Lib.NPoco.Column("Field_Start_Position")]
		public int? FieldStartPosition { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Data_Length"), Unique.Lib.NPoco.Column("Data_Length")]
		public int? DataLength { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Field_Mask"), Unique.Lib.NPoco.Column("Field_Mask")]
		public string FieldMask { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Field_Default_Value"), Unique.Lib.NPoco.Column("Field_Default_Value")]
		public string FieldDefaultValue { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Field_Combine_Option"), Unique.Lib.NPoco.Column("Field_Combine_Option")]
		public string FieldCombineOption { get; set; }
		
		[Unique.Utilities.DTO.Reflection.Column("Field_Sort_Order"), Unique.Lib.NPoco.Column("Field_Sort_Order")]
		public int FieldSortOrder { get; set; }
		
		/// <summary>
		/// MemberwiseClone makes a shallow copy; every property is a Guid, a number or an immutable
		/// string, so editing the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
