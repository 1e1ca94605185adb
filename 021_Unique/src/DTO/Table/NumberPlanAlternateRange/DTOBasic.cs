/*
 * Maps one NumberPlanAlternateRange row to an object, with each property naming its column for two
 * attribute sets, and offers a shallow copy.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.NumberPlanAlternateRange
{
	/// <summary>
	/// The plain attributes and the Unique.Lib.NPoco ones name the same table and columns, so a
	/// renamed column must change in both and in SchemaDef.
	/// </summary>
	[Serializable]
	[TableOrView("NumberPlanAlternateRange")]
	[Unique.Lib.NPoco.TableName("NumberPlanAlternateRange")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic:IDTOBase , GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid	GUID { get; set; }
		[Column("NumberPlanGUID")]
		[Unique.Lib.NPoco.Column("NumberPlanGUID")]
		public Guid	NumberPlanGUID { get; set; }
		[Column("Alternate_Number_Range_Name")]
		[Unique.Lib.NPoco.Column("Alternate_Number_Range_Name")]
		public string	AlternateNumberRangeName { get; set; }
		[Column("Alternate_Number_Prefix")]
		[Unique.Lib.NPoco.Column("Alternate_Number_Prefix")]
		public string	AlternateNumberPrefix { get; set; }
		[Column("Directory_Number_Suffix_Digit_Count")]
		[Unique.Lib.NPoco.Column("Directory_Number_Suffix_Digit_Count")]
		public byte	DirectoryNumberSuffixDigitCount { get; set; }
		#region Copy
		/// <summary>
		/// MemberwiseClone gives a shallow copy, but every property is a value type or an immutable
		/// string, so the copy shares nothing that can change.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone(); 
		}
		#endregion // Copy
	}
}
