/*
 * Maps a row of the AcctPaymentsAndAdjustments view, an account Guid, a received date and an
 * amount, onto a DTO and declares a Query type bound to it. The column names come from SchemaDef
 * through both Column attributes.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctPaymentsAndAdjustments
{
    /// <summary>
    /// Because of ExplicitColumns, a property without an NPoco Column attribute is not mapped.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID), Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]public Guid BillingAccountGUID {get; set;}
		/// <summary>
		/// ReceivedDate is a non-nullable DateTime, while AmountReceived below is decimal? and may
		/// be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdReceivedDate), Unique.Lib.NPoco.Column(SchemaDef.FdReceivedDate)]public DateTime ReceivedDate {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAmountReceived), Unique.Lib.NPoco.Column(SchemaDef.FdAmountReceived)]public decimal? AmountReceived {get; set;}


        public DTOBasic Copy()
        {
            // Every member is a struct or nullable struct, so the shallow clone is independent of
            // the source.
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
