/*
 * Maps rows of the BilledHistoryRecurringByExtension view onto DTOBasic, naming each view column
 * twice, once in each of the two Column attribute types. Query exposes the shared query base for
 * this row type and adds nothing.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.BilledHistoryRecurringByExtension
{
	[TableOrViewAttribute("BilledHistoryRecurringByExtension")]
	[TableName("BilledHistoryRecurringByExtension")]
    [ExplicitColumns]
	[Serializable]
    public class DTOBasic : IDTOBase, GUIDField
	{
	
		#region View Field
		
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("BilledHistoryGUID")]
        [Unique.Lib.NPoco.Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID { get; set; }
		
        /// <summary>
        /// Property names drop the underscores of the column names, so Item_Number_or_Name becomes
        /// ItemNumberorName; the attribute, not the property name, decides the column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Organization_Name")]
        [Unique.Lib.NPoco.Column("Organization_Name")]
        public string OrganizationName { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Recurring_Charge")]
        public decimal RecurringCharge { get; set; }
		
        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded_Recurring_Charge")]
        [Unique.Lib.NPoco.Column("Mission_Funded_Recurring_Charge")]
        public decimal MissionFundedRecurringCharge { get; set; }
		
		#endregion
		/// <summary>
		/// A shallow copy; every property is a Guid, decimal or string, so the copy shares nothing
		/// mutable with the original.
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
