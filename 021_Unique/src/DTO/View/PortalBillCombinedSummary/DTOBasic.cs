using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.PortalBillCombinedSummary
{
    /// <summary>
    /// Basic data transfer object for PortalBillCombinedSummary
    /// </summary>
	[Serializable]
	[TableOrView("PortalBillCombinedSummary")]
	[Lib.NPoco.TableName("PortalBillCombinedSummary")]
	[Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic : IDTOBase
	{
	    [Column("Bill_From_Date")]
        [Lib.NPoco.Column("Bill_From_Date")]
        public DateTime BillFromDate { get; set; }
	    
	    [Column("Bill_To_Date")]
        [Lib.NPoco.Column("Bill_To_Date")]
        public DateTime BillToDate { get; set; }
	    
	    [Column("Total_Bills_Sent")]
        [Lib.NPoco.Column("Total_Bills_Sent")]
        public int? TotalBillsSent { get; set; }
	    
	    [Column("Total_Bills_Certified")]
        [Lib.NPoco.Column("Total_Bills_Certified")]
        public int? TotalBillsCertified { get; set; }
	    
	    [Column("Account_Type")]
        [Lib.NPoco.Column("Account_Type")]
        public byte AccountType { get; set; }
	    
	    [Column("Non_Mission_Funded_Charges")]
        [Lib.NPoco.Column("Non_Mission_Funded_Charges")]
        public decimal? NonMissionFundedCharges { get; set; }
	    
	    [Column("Non_Mission_Funded_OneTime_Charge")]
        [Lib.NPoco.Column("Non_Mission_Funded_OneTime_Charge")]
        public decimal? NonMissionFundedOneTimeCharge { get; set; }
	    
	    [Column("Non_Mission_Funded_Recurring_Charge")]
        [Lib.NPoco.Column("Non_Mission_Funded_Recurring_Charge")]
        public decimal? NonMissionFundedRecurringCharge { get; set; }
	    
	    [Column("Non_Mission_Funded_Call_Charge")]
        [Lib.NPoco.Column("Non_Mission_Funded_Call_Charge")]
        public decimal? NonMissionFundedCallCharge { get; set; }
	    
	    [Column("Mission_Funded_Charges")]
        [Lib.NPoco.Column("Mission_Funded_Charges")]
        public decimal? MissionFundedCharges { get; set; }
	    
	    [Column("Mission_Funded_OneTime_Charge")]
        [Lib.NPoco.Column("Mission_Funded_OneTime_Charge")]
        public decimal? MissionFundedOneTimeCharge { get; set; }
	    
	    [Column("Mission_Funded_Recurring_Charge")]
        [Lib.NPoco.Column("Mission_Funded_Recurring_Charge")]
        public decimal? MissionFundedRecurringCharge { get; set; }
	    
	    [Column("Mission_Funded_Call_Charge")]
        [Lib.NPoco.Column("Mission_Funded_Call_Charge")]
        public decimal? MissionFundedCallCharge { get; set; }
	    
	    [Column("Total_Payment")]
        [Lib.NPoco.Column("Total_Payment")]
        public decimal? TotalPayment { get; set; }
	    
	    [Column("Total_Adjustment_Charge")]
        [Lib.NPoco.Column("Total_Adjustment_Charge")]
        public decimal? TotalAdjustmentCharge { get; set; }
	    
	    [Column("Total_Charges")]
        [Lib.NPoco.Column("Total_Charges")]
        public decimal? TotalCharges { get; set; }
	    
	    [Column("Total_OneTime_Charge")]
        [Lib.NPoco.Column("Total_OneTime_Charge")]
        public decimal? TotalOneTimeCharge { get; set; }
	    
	    [Column("Total_Recurring_Charge")]
        [Lib.NPoco.Column("Total_Recurring_Charge")]
        public decimal? TotalRecurringCharge { get; set; }
	    
	    [Column("Total_Call_Charge")]
        [Lib.NPoco.Column("Total_Call_Charge")]
        public decimal? TotalCallCharge { get; set; }
	    

        #if !CairsUI
        public DTOBasic Copy()
	    {
	        return (DTOBasic) MemberwiseClone();
	    }
        #endif  
    }
}
