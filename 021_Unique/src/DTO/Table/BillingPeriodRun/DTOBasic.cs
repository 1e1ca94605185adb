/*
 * Maps one row of the BillingPeriodRun table onto a serializable object, binding every property to
 * its column through SchemaDef constants for both the project's reflection attributes and NPoco.
 * GUID, BillingPeriodGUID, BillingRunType, CreationDate and BillingRunHasErrors cannot be null.
 * The remaining dates, VendorInvoiceGUID and BillToDefaultAccount are nullable. Copy returns a
 * shallow clone, and Compare.IsMatch tests two objects for equal values field by field, stopping
 * at the first difference.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingPeriodRun {
    #region DTOBasic 
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey("GUID"),NPoco.ExplicitColumns]

    public class DTOBasic : IDTOBase, GUIDField
    {

        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID {get; set;}
        
        [Column(SchemaDef.FdBillingPeriodGUID)]
        [NPoco.Column(SchemaDef.FdBillingPeriodGUID)]
        public Guid BillingPeriodGUID {get; set;}
        
        [Column(SchemaDef.FdBillingRunType)]
        [NPoco.Column(SchemaDef.FdBillingRunType)]
        public byte BillingRunType {get; set;}
        
        /// <summary>
        /// Non-nullable, so an instance whose date was never set holds DateTime.MinValue rather
        /// than null.
        /// </summary>
        [Column(SchemaDef.FdCreationDate)]
        [NPoco.Column(SchemaDef.FdCreationDate)]
        public DateTime CreationDate {get; set;}
        
        /// <summary>
        /// Nullable: null is a separate state from any date value. It survives Copy, and IsMatch
        /// compares it as a value of its own.
        /// </summary>
        [Column(SchemaDef.FdCompletionDate)]
        [NPoco.Column(SchemaDef.FdCompletionDate)]
        public System.DateTime? CompletionDate {get; set;}
        
        [Column(SchemaDef.FdCommitDate)]
        [NPoco.Column(SchemaDef.FdCommitDate)]
        public System.DateTime? CommitDate {get; set;}
        
        [Column(SchemaDef.FdReleaseDate)]
        [NPoco.Column(SchemaDef.FdReleaseDate)]
        public System.DateTime? ReleaseDate {get; set;}
        
        [Column(SchemaDef.FdFinalizeDate)]
        [NPoco.Column(SchemaDef.FdFinalizeDate)]
        public System.DateTime? FinalizeDate {get; set;}
        
        /// <summary>
        /// Nullable Guid, so a row may carry no value here; IsMatch treats two nulls as equal.
        /// </summary>
        [Column(SchemaDef.FdVendorInvoiceGUID)]
        [NPoco.Column(SchemaDef.FdVendorInvoiceGUID)]
        public Guid? VendorInvoiceGUID {get; set;}
        
        [Column(SchemaDef.FdEffectiveDateForExchangeRate)]
        [NPoco.Column(SchemaDef.FdEffectiveDateForExchangeRate)]
        public System.DateTime? EffectiveDateForExchangeRate {get; set;}
        
        [Column(SchemaDef.FdExchangeRateAppliedDate)]
        [NPoco.Column(SchemaDef.FdExchangeRateAppliedDate)]
        public System.DateTime? ExchangeRateAppliedDate {get; set;}
        
        /// <summary>
        /// A bool? has three states, null, true and false, and IsMatch treats null as different
        /// from false.
        /// </summary>
        [Column(SchemaDef.FdBillToDefaultAccount)]
        [NPoco.Column(SchemaDef.FdBillToDefaultAccount)]
        public bool? BillToDefaultAccount {get; set;}
        
        [Column(SchemaDef.FdBillingRunHasErrors)]
        [NPoco.Column(SchemaDef.FdBillingRunHasErrors)]
        public bool BillingRunHasErrors {get; set;}
        
        /// <summary>
        /// The ten Misc columns hold free-form strings; IsMatch treats null and an empty string as
        /// different values.
        /// </summary>
        [Column(SchemaDef.FdBillingRunMisc1)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc1)]
        public string BillingRunMisc1 {get; set;}
        
        [Column(SchemaDef.FdBillingRunMisc2)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc2)]
        public string BillingRunMisc2 {get; set;}
        
        [Column(SchemaDef.FdBillingRunMisc3)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc3)]
        public string BillingRunMisc3 {get; set;}
        
        [Column(SchemaDef.FdBillingRunMisc4)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc4)]
        public string BillingRunMisc4 {get; set;}
        
        [Column(SchemaDef.FdBillingRunMisc5)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc5)]
        public string BillingRunMisc5 {get; set;}
        
        [Column(SchemaDef.FdBillingRunMisc6)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc6)]
        public string BillingRunMisc6 {get; set;}
        
        [Column(SchemaDef.FdBillingRunMisc7)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc7)]
        public string BillingRunMisc7 {get; set;}
        
        [Column(SchemaDef.FdBillingRunMisc8)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc8)]
        public string BillingRunMisc8 {get; set;}
        
        [Column(SchemaDef.FdBillingRunMisc9)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc9)]
        public string BillingRunMisc9 {get; set;}
        
        [Column(SchemaDef.FdBillingRunMisc10)]
        [NPoco.Column(SchemaDef.FdBillingRunMisc10)]
        public string BillingRunMisc10 {get; set;}
        
        /// <summary>
        /// Nullable like the other optional dates; it is the last property IsMatch checks.
        /// </summary>
        [Column(SchemaDef.FdGlobalReportProcessDate)]
        [NPoco.Column(SchemaDef.FdGlobalReportProcessDate)]
        public System.DateTime? GlobalReportProcessDate {get; set;}
        

        /// <summary>
        /// Shallow copies class memeber values to other DTO and 
        /// returns dest DTO reference
        /// </summary>
        public DTOBasic Copy() {
            // MemberwiseClone is enough because all members are value types, nullable value types
            // or immutable strings, so the copy shares no state it could change.
            return (DTOBasic)this.MemberwiseClone();
        }

    }
    #endregion DTOBasic
	
	public class Compare
	{
		/// <summary>
		/// Checks the fields in declaration order and returns false at the first mismatch, so it
		/// returns true only when all twenty-four properties agree. A null argument throws
		/// NullReferenceException.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.BillingPeriodGUID != second.BillingPeriodGUID) return false;
			if(first.BillingRunType != second.BillingRunType) return false;
			// DateTime equality compares ticks only, so two dates with the same ticks but a
			// different Kind still match.
			if(first.CreationDate != second.CreationDate) return false;
			// This is a lifted operator on DateTime?: both null match, while one null and one set
			// do not.
			if(first.CompletionDate != second.CompletionDate) return false;
			if(first.CommitDate != second.CommitDate) return false;
			if(first.ReleaseDate != second.ReleaseDate) return false;
			if(first.FinalizeDate != second.FinalizeDate) return false;
			if(first.VendorInvoiceGUID != second.VendorInvoiceGUID) return false;
			if(first.EffectiveDateForExchangeRate != second.EffectiveDateForExchangeRate) return false;
			if(first.ExchangeRateAppliedDate != second.ExchangeRateAppliedDate) return false;
			if(first.BillToDefaultAccount != second.BillToDefaultAccount) return false;
			if(first.BillingRunHasErrors != second.BillingRunHasErrors) return false;
			// String != is ordinal and case-sensitive, so "abc" and "ABC" differ, as do null and
			// "".
			if(first.BillingRunMisc1 != second.BillingRunMisc1) return false;
			if(first.BillingRunMisc2 != second.BillingRunMisc2) return false;
			if(first.BillingRunMisc3 != second.BillingRunMisc3) return false;
			if(first.BillingRunMisc4 != second.BillingRunMisc4) return false;
			if(first.BillingRunMisc5 != second.BillingRunMisc5) return false;
			if(first.BillingRunMisc6 != second.BillingRunMisc6) return false;
			if(first.BillingRunMisc7 != second.BillingRunMisc7) return false;
			if(first.BillingRunMisc8 != second.BillingRunMisc8) return false;
			if(first.BillingRunMisc9 != second.BillingRunMisc9) return false;
			if(first.BillingRunMisc10 != second.BillingRunMisc10) return false;
			if(first.GlobalReportProcessDate != second.GlobalReportProcessDate) return false;
			return true;
		}
	}
}
