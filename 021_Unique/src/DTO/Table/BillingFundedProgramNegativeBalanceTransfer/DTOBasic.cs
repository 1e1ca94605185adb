/*
 * Maps one row of the BillingFundedProgramNegativeBalanceTransfer table onto a serializable
 * object. Each property is tied to its column through SchemaDef constants, for both the reflection
 * layer and NPoco. Compare.IsMatch checks two such objects field by field and returns false at the
 * first property that differs.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingFundedProgramNegativeBalanceTransfer {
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
        
        [Column(SchemaDef.FdDateofTransfer)]
        [NPoco.Column(SchemaDef.FdDateofTransfer)]
        public DateTime DateofTransfer {get; set;}
        
        [Column(SchemaDef.FdBillingAccountGUID)]
        [NPoco.Column(SchemaDef.FdBillingAccountGUID)]
        public Guid BillingAccountGUID {get; set;}
        
        [Column(SchemaDef.FdTransferredCost)]
        [NPoco.Column(SchemaDef.FdTransferredCost)]
        public decimal TransferredCost {get; set;}
        
        [Column(SchemaDef.FdForeignCurrencyTransferredCost)]
        [NPoco.Column(SchemaDef.FdForeignCurrencyTransferredCost)]
        public decimal? ForeignCurrencyTransferredCost {get; set;}
        
        [Column(SchemaDef.FdStatus)]
        [NPoco.Column(SchemaDef.FdStatus)]
        public byte Status {get; set;}
        

        /// <summary>
        /// Shallow copies class memeber values to other DTO and 
        /// returns dest DTO reference
        /// </summary>
        public DTOBasic Copy() {
            // A shallow clone is enough here because every property is a value type, so the copy
            // shares nothing mutable with the original.
            return (DTOBasic)this.MemberwiseClone();
        }

    }
    #endregion DTOBasic
	
	public class Compare
	{
		/// <summary>
		/// Passing null for either argument throws NullReferenceException on the first property
		/// read.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if(first.GUID != second.GUID) return false;
			if(first.DateofTransfer != second.DateofTransfer) return false;
			if(first.BillingAccountGUID != second.BillingAccountGUID) return false;
			if(first.TransferredCost != second.TransferredCost) return false;
			// This is a lifted comparison on decimal?: two nulls match, and null against a value
			// does not. Decimal equality ignores scale, so 5.0m matches 5.00m.
			if(first.ForeignCurrencyTransferredCost != second.ForeignCurrencyTransferredCost) return false;
			if(first.Status != second.Status) return false;
			return true;
		}
	}
}
