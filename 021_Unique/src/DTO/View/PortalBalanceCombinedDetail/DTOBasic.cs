using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PortalBalanceCombinedDetail
{
    /// <summary>
    /// Basic data transfer object for PortalBalanceCombinedDetail
    /// </summary>
	[Serializable]
	[TableOrView("PortalBalanceCombinedDetail")]
	[Lib.NPoco.TableName("PortalBalanceCombinedDetail")]
	[Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic : IDTOBase, GUIDField
	{
	    [Column("GUID")]
        [Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
	    
	    [Column("BillingAccountGUID")]
        [Lib.NPoco.Column("BillingAccountGUID")]
        public Guid BillingAccountGUID { get; set; }
	    
	    [Column("Bill_From_Date")]
        [Lib.NPoco.Column("Bill_From_Date")]
        public DateTime BillFromDate { get; set; }
	    
	    [Column("Bill_To_Date")]
        [Lib.NPoco.Column("Bill_To_Date")]
        public DateTime BillToDate { get; set; }
	    
	    [Column("Payment")]
        [Lib.NPoco.Column("Payment")]
        public decimal? Payment { get; set; }
	    
	    [Column("Non_Mission_Funded_OneTime_Charge")]
        [Lib.NPoco.Column("Non_Mission_Funded_OneTime_Charge")]
        public decimal? NonMissionFundedOneTimeCharge { get; set; }
	    
	    [Column("Non_Mission_Funded_Recurring_Charge")]
        [Lib.NPoco.Column("Non_Mission_Funded_Recurring_Charge")]
        public decimal? NonMissionFundedRecurringCharge { get; set; }
	    
	    [Column("Non_Mission_Funded_Call_Charge")]
        [Lib.NPoco.Column("Non_Mission_Funded_Call_Charge")]
        public decimal? NonMissionFundedCallCharge { get; set; }
	    
	    [Column("Adjustment_Charge")]
        [Lib.NPoco.Column("Adjustment_Charge")]
        public decimal? AdjustmentCharge { get; set; }
	    
	    [Column("Billed_Date")]
        [Lib.NPoco.Column("Billed_Date")]
        public DateTime BilledDate { get; set; }
	    
	    [Column("Fiscal_Year")]
        [Lib.NPoco.Column("Fiscal_Year")]
        public string FiscalYear { get; set; }
	    
	    [Column("Completion_Time")]
        [Lib.NPoco.Column("Completion_Time")]
        public DateTime? CompletionTime { get; set; }
	    
	    [Column("Due_Date")]
        [Lib.NPoco.Column("Due_Date")]
        public DateTime DueDate { get; set; }
	    
	    [Column("Date_Mailed")]
        [Lib.NPoco.Column("Date_Mailed")]
        public DateTime? DateMailed { get; set; }
	    
	    [Column("Date_EMailed")]
        [Lib.NPoco.Column("Date_EMailed")]
        public DateTime? DateEMailed { get; set; }
	    
	    [Column("Date_Copied")]
        [Lib.NPoco.Column("Date_Copied")]
        public DateTime? DateCopied { get; set; }
	    
	    [Column("Last_Delivery_Attempt_Date")]
        [Lib.NPoco.Column("Last_Delivery_Attempt_Date")]
        public DateTime? LastDeliveryAttemptDate { get; set; }
	    
	    [Column("BillingCyclePlanGUID")]
        [Lib.NPoco.Column("BillingCyclePlanGUID")]
        public Guid? BillingCyclePlanGUID { get; set; }
	    
	    [Column("Previous_Balance")]
        [Lib.NPoco.Column("Previous_Balance")]
        public decimal? PreviousBalance { get; set; }
	    
	    [Column("Mission_Funded_OneTime_Charge")]
        [Lib.NPoco.Column("Mission_Funded_OneTime_Charge")]
        public decimal? MissionFundedOneTimeCharge { get; set; }
	    
	    [Column("Mission_Funded_Recurring_Charge")]
        [Lib.NPoco.Column("Mission_Funded_Recurring_Charge")]
        public decimal? MissionFundedRecurringCharge { get; set; }
	    
	    [Column("Mission_Funded_Call_Charge")]
        [Lib.NPoco.Column("Mission_Funded_Call_Charge")]
        public decimal? MissionFundedCallCharge { get; set; }
	    
	    [Column("Total_OneTime_Charge")]
        [Lib.NPoco.Column("Total_OneTime_Charge")]
        public decimal? TotalOneTimeCharge { get; set; }
	    
	    [Column("Total_Recurring_Charge")]
        [Lib.NPoco.Column("Total_Recurring_Charge")]
        public decimal? TotalRecurringCharge { get; set; }
	    
	    [Column("Total_Call_Charge")]
        [Lib.NPoco.Column("Total_Call_Charge")]
        public decimal? TotalCallCharge { get; set; }
	    
	    [Column("Statement_Balance")]
        [Lib.NPoco.Column("Statement_Balance")]
        public decimal? StatementBalance { get; set; }
	    
	    [Column("Account_Number")]
        [Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
	    
	    [Column("Account_Type")]
        [Lib.NPoco.Column("Account_Type")]
        public byte AccountType { get; set; }
	    
	    [Column("Is_Certified")]
        [Lib.NPoco.Column("Is_Certified")]
        public bool? IsCertified { get; set; }
	    
	    [Column("Site")]
        [Lib.NPoco.Column("Site")]
        public string Site { get; set; }
	    

        #if !CairsUI
        public DTOBasic Copy()
	    {
	        return (DTOBasic) MemberwiseClone();
	    }
        #endif  
    }
}
