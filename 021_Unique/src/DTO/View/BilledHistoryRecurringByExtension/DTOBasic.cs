using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.Helper;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DTOCore.Reflection;
using Unique.Utilities.DTO.Field;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledHistoryRecurringByExtension
{
	/// <summary>
	/// Row of the BilledHistoryRecurringByExtension view. The ColumnAttribute and Column names on
	/// each property must stay identical and match SchemaDef.
	/// </summary>
	[TableOrViewAttribute("BilledHistoryRecurringByExtension")]
	[TableName("BilledHistoryRecurringByExtension")]
    [ExplicitColumns]
	[Serializable]
    public class DTOBasic : IDTOBase, GUIDField
	{
	
		#region View Field
		
        [ColumnAttribute("GUID")]
        [Column("GUID")]
        public System.Guid GUID { get; set; }
		
        [ColumnAttribute("BilledHistoryGUID")]
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID { get; set; }
		
        [ColumnAttribute("Item_Number_or_Name")]
        [Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }
		
        [ColumnAttribute("Organization_Name")]
        [Column("Organization_Name")]
        public string OrganizationName { get; set; }
		
        /// <summary>
        /// Unlike in the detail view, both charges here map to plain decimal, so the mapping
        /// expects a value in every row.
        /// </summary>
        [ColumnAttribute("Recurring_Charge")]
        [Column("Recurring_Charge")]
        public decimal RecurringCharge { get; set; }
		
        [ColumnAttribute("Mission_Funded_Recurring_Charge")]
        [Column("Mission_Funded_Recurring_Charge")]
        public decimal MissionFundedRecurringCharge { get; set; }
		
		#endregion
		/// <summary>
		/// Shallow copy. All members are Guid, string or decimal, so nothing mutable is shared.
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
