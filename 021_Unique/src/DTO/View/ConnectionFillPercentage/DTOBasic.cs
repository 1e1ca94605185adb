/*
 * Maps one row of the ConnectionFillPercentage table or view to a serializable object. Paired
 * attributes give each property's column name to both the NPoco mapper and the utilities'
 * reflection layer, so a column rename must change both.
 */
using System;

namespace Unique.DTO.View.ConnectionFillPercentage
{
	[Serializable]
	[Unique.Lib.NPoco.TableName("ConnectionFillPercentage")]
	[Unique.Lib.NPoco.ExplicitColumns()]
	[Unique.Utilities.DTO.Reflection.TableOrView("ConnectionFillPercentage")]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
	{
		[Unique.Utilities.DTO.Reflection.Column("ConnectionGUID")]
		[Unique.Lib.NPoco.Column("ConnectionGUID")]
		public System.Guid ConnectionGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Status")]
		[Unique.Lib.NPoco.Column("Status")]
		public string Status { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Total_Paths_In_Group")]
		[Unique.Lib.NPoco.Column("Total_Paths_In_Group")]
		public int? TotalPathsInGroup { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Combined_Total")]
		[Unique.Lib.NPoco.Column("Combined_Total")]
		public int? CombinedTotal { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Percentage_In_Group")]
		[Unique.Lib.NPoco.Column("Percentage_In_Group")]
		public string PercentageInGroup { get; set; }
		
		/// <summary>
		/// Returns a shallow copy. Every property is a Guid, a nullable int or an immutable string,
		/// so setting properties on the copy leaves the original untouched.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	}
}
