using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.Helper;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DTOCore.Reflection;
using Unique.Utilities.DTO.Field;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledHistoryRecurEquipmentByExtDate
{
	/// <summary>
	/// Row of BilledHistoryRecurEquipmentByExtDate. The two attributes on each property must name
	/// the same column as SchemaDef.
	/// </summary>
	[TableOrViewAttribute("BilledHistoryRecurEquipmentByExtDate")]
	[TableName("BilledHistoryRecurEquipmentByExtDate")]
    [ExplicitColumns]
	[Serializable]
    public class DTOBasic : IDTOBase, GUIDField
	{
	
		#region View Field
		
        [ColumnAttribute("GUID")]
        [Column("GUID")]
        public System.Guid GUID { get; set; }
		
        [ColumnAttribute("Extension")]
        [Column("Extension")]
        public string Extension { get; set; }
		
        /// <summary>
        /// Both bill dates are non-nullable DateTime, so the mapping expects them in every row.
        /// Quantity and OrganizationGUID are the only nullable value types here.
        /// </summary>
        [ColumnAttribute("Bill_From_Date")]
        [Column("Bill_From_Date")]
        public DateTime BillFromDate { get; set; }
		
        [ColumnAttribute("Bill_To_Date")]
        [Column("Bill_To_Date")]
        public DateTime BillToDate { get; set; }
		
        [ColumnAttribute("Equipment_Name")]
        [Column("Equipment_Name")]
        public string EquipmentName { get; set; }
		
        [ColumnAttribute("Quantity")]
        [Column("Quantity")]
        public decimal? Quantity { get; set; }
		
        [ColumnAttribute("BilledHistoryGUID")]
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID { get; set; }
		
        [ColumnAttribute("Recurring_Charge")]
        [Column("Recurring_Charge")]
        public decimal RecurringCharge { get; set; }
		
        [ColumnAttribute("BillingAccountGUID")]
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID { get; set; }
		
        [ColumnAttribute("OrganizationGUID")]
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID { get; set; }
		
		#endregion
		/// <summary>
		/// Shallow copy. No member is a mutable reference, so the clone is independent.
		/// </summary>
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
	}


	public class Query : CommonQuery<DTOBasic>
	{
		
	}
}
