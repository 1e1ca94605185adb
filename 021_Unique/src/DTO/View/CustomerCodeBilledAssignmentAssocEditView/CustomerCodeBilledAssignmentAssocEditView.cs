/*
 * Maps the CustomerCodeBilledAssignmentAssocEditView view, whose fifteen columns tie a billed
 * assignment to a customer code, together with item details, optional site, subscriber and
 * organization links, a billing period and five configured miscellaneous text values. SchemaName
 * returns the column names, optionally qualified with the view name. DTOBasic is the row type,
 * with attributes tying each property to its column. Query binds the shared generic query base to
 * that row. Each name is written as separate literals in the method and in both attributes, so a
 * rename must be made in all of them.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.CustomerCodeBilledAssignmentAssocEditView
{
    /// <summary>
    /// Each method builds its string from literals on every call and holds no state, so one
    /// instance can serve any number of callers.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() { return "CustomerCodeBilledAssignmentAssocEditView"; }

		#region ===  FIELD NAME ===
		/// <summary>
		/// For example, FnGUID() returns "GUID", and FnGUID(true) returns
		/// "CustomerCodeBilledAssignmentAssocEditView.GUID". The dotted form keeps the column
		/// unambiguous when another source in a query has a column with the same name.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{var retVal = "GUID"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnItemNumberorName(bool includeTableName = false)
		{var retVal = "Item_Number_or_Name"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnItemType(bool includeTableName = false)
		{var retVal = "Item_Type"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnSiteGUID(bool includeTableName = false)
		{var retVal = "SiteGUID"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnSubscriberGUID(bool includeTableName = false)
		{var retVal = "SubscriberGUID"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnOrganizationGUID(bool includeTableName = false)
		{var retVal = "OrganizationGUID"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnCustomerCodeGUID(bool includeTableName = false)
		{var retVal = "CustomerCodeGUID"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnBilledAssignmentGUID(bool includeTableName = false)
		{var retVal = "BilledAssignmentGUID"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnBillingStartDate(bool includeTableName = false)
		{var retVal = "Billing_Start_Date"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnBillingEndDate(bool includeTableName = false)
		{var retVal = "Billing_End_Date"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		/// <summary>
		/// The five miscellaneous methods differ only in their trailing digit, 1 to 5. The digit is
		/// preceded by an underscore in the column name but not in the method name.
		/// </summary>
		public string FnConfiguredCustomerCodeMiscellaneous1(bool includeTableName = false)
		{var retVal = "Configured_Customer_Code_Miscellaneous_1"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnConfiguredCustomerCodeMiscellaneous2(bool includeTableName = false)
		{var retVal = "Configured_Customer_Code_Miscellaneous_2"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnConfiguredCustomerCodeMiscellaneous3(bool includeTableName = false)
		{var retVal = "Configured_Customer_Code_Miscellaneous_3"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnConfiguredCustomerCodeMiscellaneous4(bool includeTableName = false)
		{var retVal = "Configured_Customer_Code_Miscellaneous_4"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		public string FnConfiguredCustomerCodeMiscellaneous5(bool includeTableName = false)
		{var retVal = "Configured_Customer_Code_Miscellaneous_5"; if (includeTableName) { retVal = "CustomerCodeBilledAssignmentAssocEditView." + retVal; } return retVal;}
		#endregion
    }

    /// <summary>
    /// The reflection-namespace Column and NPoco Column attributes on each property hold the same
    /// name and must stay in step. With ExplicitColumns, as in NPoco, only attributed properties
    /// are mapped.
    /// </summary>
    [Serializable]
    [TableOrView("CustomerCodeBilledAssignmentAssocEditView")]
    [TableName("CustomerCodeBilledAssignmentAssocEditView")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {   
		#region === PROPS ===
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
		
        public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
		
        public String ItemNumberorName { get; set; }
		/// <summary>
		/// ItemType is a nullable byte, so it holds values from 0 to 255 or null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Item_Type")]
        [Unique.Lib.NPoco.Column("Item_Type")]
		
        public Byte? ItemType { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
		
        public Guid? SiteGUID { get; set; }
		/// <summary>
		/// SiteGUID, SubscriberGUID and OrganizationGUID are all nullable, so a row may be linked
		/// to any of them or to none.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]
        [Unique.Lib.NPoco.Column("SubscriberGUID")]
		
        public Guid? SubscriberGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("OrganizationGUID")]
        [Unique.Lib.NPoco.Column("OrganizationGUID")]
		
        public Guid? OrganizationGUID { get; set; }
		/// <summary>
		/// CustomerCodeGUID and BilledAssignmentGUID are declared as non-nullable Guid, unlike the
		/// other links, so these properties always hold a value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("CustomerCodeGUID")]
        [Unique.Lib.NPoco.Column("CustomerCodeGUID")]
		
        public Guid CustomerCodeGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("BilledAssignmentGUID")]
        [Unique.Lib.NPoco.Column("BilledAssignmentGUID")]
		
        public Guid BilledAssignmentGUID { get; set; }
		/// <summary>
		/// The billing period is a pair of nullable dates, so either end may be absent.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        [Unique.Lib.NPoco.Column("Billing_Start_Date")]
		
        public DateTime? BillingStartDate { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        [Unique.Lib.NPoco.Column("Billing_End_Date")]
		
        public DateTime? BillingEndDate { get; set; }
		/// <summary>
		/// The five miscellaneous columns are plain nullable strings with no length or format rule
		/// stated here.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_1")]
		
        public String ConfiguredCustomerCodeMiscellaneous1 { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_2")]
		
        public String ConfiguredCustomerCodeMiscellaneous2 { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_3")]
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_3")]
		
        public String ConfiguredCustomerCodeMiscellaneous3 { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_4")]
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_4")]
		
        public String ConfiguredCustomerCodeMiscellaneous4 { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Configured_Customer_Code_Miscellaneous_5")]
        [Unique.Lib.NPoco.Column("Configured_Customer_Code_Miscellaneous_5")]
		
        public String ConfiguredCustomerCodeMiscellaneous5 { get; set; }
        #endregion
		
					
        /// <summary>
        /// This is a shallow copy through MemberwiseClone. Every property is a value type, a
        /// nullable value type or an immutable string, so the copy can be edited without affecting
        /// the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members. It only fixes CommonQuery's type argument to this view's row type.
    /// </summary>
    public  class Query : CommonQuery<DTOBasic>
	{
	
	}
}
