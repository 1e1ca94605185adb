/*
 * Maps one row of the BilledHistoryRecurEquipmentByExtDate view to a typed object, naming the same
 * database column for each property in two parallel Column attribute types. Copy gives a shallow
 * duplicate, and Query binds a generic query base to this row type.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledHistoryRecurEquipmentByExtDate
{
	/// <summary>
	/// With ExplicitColumns, NPoco maps only the properties that carry its Column attribute, so a
	/// new property without one is ignored by that mapper.
	/// </summary>
	[TableOrViewAttribute("BilledHistoryRecurEquipmentByExtDate")]
	[TableName("BilledHistoryRecurEquipmentByExtDate")]
    [ExplicitColumns]
	[Serializable]
    public class DTOBasic : IDTOBase, GUIDField
	{
	
		#region View Field
		
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
		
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
        /// Quantity and OrganizationGUID are nullable and can carry a missing value, while
        /// RecurringCharge and the other GUIDs hold zero or Guid.Empty on a new instance until set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Quantity")]
        [Unique.Lib.NPoco.Column("Quantity")]
        public decimal? Quantity { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Recurring_Charge")]
        public decimal RecurringCharge { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("BillingAccountGUID")]
        [Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
		
		#endregion
		/// <summary>
		/// MemberwiseClone copies each property; all are value types or immutable strings, so
		/// changing a property on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
	}


	/// <summary>
	/// Adds no members of its own; everything comes from CommonQuery closed over DTOBasic.
	/// </summary>
	public class Query : CommonQuery<DTOBasic>
	{
		
	}
}
