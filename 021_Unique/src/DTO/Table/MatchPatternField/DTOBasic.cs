using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Helper;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.MatchPatternField
{
	/// <summary>
	/// Maps MatchPatternField rows keyed on GUID. ExplicitColumns makes NPoco map only properties
	/// marked Column, so a new property without one is never read or written.
	/// </summary>
	[Serializable]
	[TableOrViewAttribute("MatchPatternField"), TableName("MatchPatternField"), PrimaryKeyAttribute("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[PrimaryKeyAttribute, ColumnAttribute("GUID"), Column("GUID")]
		public Guid GUID { get; set; }

		[ColumnAttribute("MatchPatternLineGUID"), Column("MatchPatternLineGUID")]
		public Guid MatchPatternLineGUID { get; set; }
		
		[ColumnAttribute("TableName"), Column("TableName")]
		public string TableName { get; set; }
		
		[ColumnAttribute("FieldName"), Column("FieldName")]
		public string FieldName { get; set; }
		
		[ColumnAttribute("Field_Start_Position"), Column("Field_Start_Position")]
		public int? FieldStartPosition { get; set; }
		
		[ColumnAttribute("Data_Length"), Column("Data_Length")]
		public int? DataLength { get; set; }
		
		[ColumnAttribute("Field_Mask"), Column("Field_Mask")]
		public string FieldMask { get; set; }
		
		[ColumnAttribute("Field_Default_Value"), Column("Field_Default_Value")]
		public string FieldDefaultValue { get; set; }
		
		[ColumnAttribute("Field_Combine_Option"), Column("Field_Combine_Option")]
		public string FieldCombineOption { get; set; }
		
		[ColumnAttribute("Field_Sort_Order"), Column("Field_Sort_Order")]
		public int FieldSortOrder { get; set; }
		
		/// <summary>
		/// Shallow copy. Every property is a value type or an immutable string, so editing the copy
		/// leaves this instance unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
