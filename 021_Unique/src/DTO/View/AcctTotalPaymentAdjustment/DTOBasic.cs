/*
 * Maps a row of the AcctTotalPaymentAdjustment view, an account Guid and a pending-payment total,
 * onto a DTO and declares a Query type bound to it.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctTotalPaymentAdjustment
{
    /// <summary>
    /// ExplicitColumns limits NPoco's mapping to the two attributed properties.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID), Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]public Guid BillingAccountGUID {get; set;}
		/// <summary>
		/// The total is decimal?, so null means the column had no value, not zero.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTotalPendingPaymentAmount), Unique.Lib.NPoco.Column(SchemaDef.FdTotalPendingPaymentAmount)]public decimal? TotalPendingPaymentAmount {get; set;}


        public DTOBasic Copy()
        {
            // Shallow clone; both members are value types, so the copy is separate.
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
