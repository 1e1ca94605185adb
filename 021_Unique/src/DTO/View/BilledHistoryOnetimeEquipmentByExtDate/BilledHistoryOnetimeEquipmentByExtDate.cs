using System;
namespace Unique.DTO.View.BilledHistoryOnetimeEquipmentByExtDate {
	using Utilities.DTO.Reflection;
	using Lib.NPoco;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.CoreBase.DTO;
	using static Utilities.Serialize;

	/// <summary>DTO file for table 'BilledHistoryOnetimeEquipmentByExtDate' - Represents a row in database.</summary>
	[Serializable]
	[TableOrViewAttribute("BilledHistoryOnetimeEquipmentByExtDate")]
	[TableName("BilledHistoryOnetimeEquipmentByExtDate")]
	[ExplicitColumns]
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField {

		/// <summary>
		/// ExplicitColumns makes NPoco map only members marked [Column]. Keep both attributes on
		/// each property naming the same view column, spelled exactly as in the view.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Extension")]
		[Unique.Lib.NPoco.Column("Extension")]
		public string Extension { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
		[Unique.Lib.NPoco.Column("Bill_From_Date")]
		public DateTime BillFromDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
		[Unique.Lib.NPoco.Column("Bill_To_Date")]
		public DateTime BillToDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Equipment_Name")]
		[Unique.Lib.NPoco.Column("Equipment_Name")]
		public string EquipmentName { get; set; }
		/// <summary>
		/// Quantity and OrganizationGUID are nullable, so a NULL in the view can be held as null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Quantity")]
		[Unique.Lib.NPoco.Column("Quantity")]
		public decimal? Quantity { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
		[Unique.Lib.NPoco.Column("BilledHistoryGUID")]
		public Guid BilledHistoryGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("One_Time_Charge")]
		[Unique.Lib.NPoco.Column("One_Time_Charge")]
		public decimal OneTimeCharge { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
		[Unique.Lib.NPoco.Column("BillingAccountGUID")]
		public Guid BillingAccountGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
		[Unique.Lib.NPoco.Column("OrganizationGUID")]
		public Guid? OrganizationGUID { get; set; }

		/// <summary>
		/// Produce a copy of the instance.  Copies top level value types (if there were any, then does
		///  a MemberwiseClone of this instance.  Note that copied references to value types
		///  are still referring to the same instance.
		/// </summary>
		/// <returns>DTOBasic</returns>
		public DTOBasic Copy() {
			// Shallow copy. Every property here is a value type or an immutable string, so later
			// changes to the copy never show in the original.
			return (DTOBasic)MemberwiseClone();
		}
	   
		/// <summary> </summary>
		public DTOBasic() {
		}

	} // End of the DTO class definition

	
	/// <summary>
	/// Standard QueryCommand.CommonQuery implementation - adjust as needed
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {
		/// <summary>
		/// Unimplemented constructor - uses default initialization
		/// </summary>
		public Query() : base() {}

	}
}
