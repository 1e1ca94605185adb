/*
 * Maps a row of the AcctLastBillProcessed view, two Guid columns, onto a DTO and declares a Query
 * type bound to it.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AcctLastBillProcessed
{
    /// <summary>
    /// Only the two properties with NPoco Column attributes are mapped, because of ExplicitColumns.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBilledHistoryGUID), Unique.Lib.NPoco.Column(SchemaDef.FdBilledHistoryGUID)]public Guid BilledHistoryGUID {get; set;}
		/// <summary>
		/// Both properties are non-nullable Guid and hold a value on every instance.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingAccountGUID), Unique.Lib.NPoco.Column(SchemaDef.FdBillingAccountGUID)]public Guid BillingAccountGUID {get; set;}


        public DTOBasic Copy()
        {
            // Because both members are structs, the shallow clone is a fully separate value.
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// A member-less subclass that closes CommonQuery over this DTO.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
