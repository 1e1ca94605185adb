/*
 * Maps a row of the AcctLastFullPaymentDate view, a billing-account Guid and an optional date,
 * onto a DTO and declares a Query type bound to it.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctLastFullPaymentDate
{
    /// <summary>
    /// NPoco maps only properties that carry its Column attribute, because of ExplicitColumns.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID), Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]public Guid BillingAccountGUID {get; set;}
		/// <summary>
		/// LastFullPaymentDate is DateTime?, so an account row can carry null here.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLastFullPaymentDate), Unique.Lib.NPoco.Column(SchemaDef.FdLastFullPaymentDate)]public DateTime? LastFullPaymentDate {get; set;}


        public DTOBasic Copy()
        {
            // Shallow clone; with only structs as members the copy shares nothing with the
            // original.
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
