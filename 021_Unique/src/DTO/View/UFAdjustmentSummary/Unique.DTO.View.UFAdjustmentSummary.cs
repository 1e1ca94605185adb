namespace Unique.DTO.View.UFAdjustmentSummary
{
    using System;
    
    /// <summary>
    /// Table(or View) Data Transfer Object -用於前後台溝通
    /// </summary> 
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("UFAdjustmentSummary")]
    [Unique.Lib.NPoco.TableName("UFAdjustmentSummary")]
    [Unique.Lib.NPoco.ExplicitColumns] 
	public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
		/// 
		/// 	public System.Nullable<System.Guid> SiteGUID { get; set; } 參照 Site.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")] 
        [Unique.Lib.NPoco.Column("SiteGUID")]      public System.Nullable<System.Guid> SiteGUID {get;set;}   
        
		/// 
		/// 	public string SiteCode { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Site_Code")] 
        [Unique.Lib.NPoco.Column("Site_Code")]      public string SiteCode {get;set;}   
        
		/// 
		/// 	public string AccountNumber { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")] 
        [Unique.Lib.NPoco.Column("Account_Number")]      public string AccountNumber {get;set;}   
        
		/// 
		/// 	public string FiscalYear { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Year")] 
        [Unique.Lib.NPoco.Column("Fiscal_Year")]      public string FiscalYear {get;set;}   
        
		/// 
		/// 	public System.Nullable<System.Guid> OrganizationGUID { get; set; } 參照 Organization.GUID			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("OrganizationGUID")] 
        [Unique.Lib.NPoco.Column("OrganizationGUID")]      public System.Nullable<System.Guid> OrganizationGUID {get;set;}   
        
		/// 
		/// 	public string OrgAbbreviation { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Abbreviation")] 
        [Unique.Lib.NPoco.Column("Org_Abbreviation")]      public string OrgAbbreviation {get;set;}   
        
		/// 
		/// 	public string TypeOfServiceID { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Type_Of_Service_ID")] 
        [Unique.Lib.NPoco.Column("Type_Of_Service_ID")]      public string TypeOfServiceID {get;set;}   
        
		/// 
		/// 	public Nullable<decimal> Charge { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Charge")] 
        [Unique.Lib.NPoco.Column("Charge")]      public System.Nullable<decimal> Charge {get;set;}   
        
		/// 
		/// 	public System.DateTime BillToDate { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Bill_To_Date")] 
        [Unique.Lib.NPoco.Column("Bill_To_Date")]      public System.DateTime BillToDate {get;set;}   
        
		/// 
		/// 	public int MissionFundedCost { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Mission_Funded_Cost")] 
        [Unique.Lib.NPoco.Column("Mission_Funded_Cost")]      public int MissionFundedCost {get;set;}   
        
		/// 
		/// 	public string InvoiceNumber { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Invoice_Number")] 
        [Unique.Lib.NPoco.Column("Invoice_Number")]      public string InvoiceNumber {get;set;}   
        
		/// 
		/// 	public string FundingType { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Funding_Type")] 
        [Unique.Lib.NPoco.Column("Funding_Type")]      public string FundingType {get;set;}   
        
		/// 
		/// 	public string Description { get; set; } 			
		/// 
		[Unique.Utilities.DTO.Reflection.ColumnAttribute("Description")] 
        [Unique.Lib.NPoco.Column("Description")]      public string Description {get;set;}   
        
		/// <summary>
		/// Returns a shallow copy made by MemberwiseClone, so no constructor runs. Every property
		/// here is a value type, a nullable value type or a string. Strings are immutable, so
		/// changing a property on the copy never changes the original. A null SiteGUID,
		/// OrganizationGUID or Charge stays null in the copy. BillToDate and MissionFundedCost are
		/// not nullable, so the copy always carries a concrete value for them, even if it is
		/// DateTime.MinValue or 0.
		/// </summary>
		public DTOBasic Copy() {
			// MemberwiseClone returns object, so the cast is needed to give callers the typed
			// DTOBasic back.
			return (DTOBasic) this.MemberwiseClone();
		}
	}
	
	/// <summary>
	/// Query用Data Transfer Object -用於前後台溝通
	/// </summary> 
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
		
	}
}
