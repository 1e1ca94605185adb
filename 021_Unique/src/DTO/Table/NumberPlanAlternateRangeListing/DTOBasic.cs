/*
 * Maps one NumberPlanAlternateRangeListing row, holding its key, a directory number string and two
 * further GUID columns, and offers a shallow copy.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.NumberPlanAlternateRangeListing
{
	[Serializable]
	[TableOrView("NumberPlanAlternateRangeListing")]
	[Unique.Lib.NPoco.TableName("NumberPlanAlternateRangeListing")]
	[Unique.Lib.NPoco.PrimaryKey("GUID")]
	[Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic:IDTOBase , GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid	GUID { get; set; }
		[Column("Alternate_Listing_Directory_Number")]
		[Unique.Lib.NPoco.Column("Alternate_Listing_Directory_Number")]
		public string	AlternateListingDirectoryNumber { get; set; }
		[Column("NumberPlanAlternateRangeGUID")]
		[Unique.Lib.NPoco.Column("NumberPlanAlternateRangeGUID")]
		public Guid	NumberPlanAlternateRangeGUID { get; set; }
		[Column("NumberPlanListingGUID")]
		[Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
		public Guid	NumberPlanListingGUID { get; set; }
		#region Copy
		/// <summary>
		/// MemberwiseClone copies every property, and since they are Guids and a string, the copy
		/// can be changed without affecting the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone(); 
		}
		#endregion // Copy
	}
}
