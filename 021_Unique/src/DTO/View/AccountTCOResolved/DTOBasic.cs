/*
 * Maps one row of the AccountTCOResolved view onto a DTO and adds an empty Query type bound to
 * that DTO. Each property takes its column name from a SchemaDef constant and carries two Column
 * attributes, one from the project's reflection layer and one from NPoco, so both see the same
 * name.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AccountTCOResolved
{
    /// <summary>
    /// ExplicitColumns makes NPoco map only properties that carry its Column attribute, so a new
    /// property without one is ignored when rows are read or written.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]public Guid GUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber), Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]public string AccountNumber {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriber), Unique.Lib.NPoco.Column(SchemaDef.FdSubscriber)]public string Subscriber {get; set;}
		/// <summary>
		/// SubscriberGUID and TCOGuid are nullable, so a row can leave either unset while GUID
		/// always holds a value.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID), Unique.Lib.NPoco.Column(SchemaDef.FdSubscriberGUID)]public Guid? SubscriberGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdTCOGuid), Unique.Lib.NPoco.Column(SchemaDef.FdTCOGuid)]public Guid? TCOGuid {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName), Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]public string OrganizationName {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSite), Unique.Lib.NPoco.Column(SchemaDef.FdSite)]public string Site {get; set;}


        public DTOBasic Copy()
        {
            // MemberwiseClone copies shallowly, but every property here is a struct or an
            // immutable string, so changing the copy leaves the original unchanged.
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares no members; it only fixes CommonQuery's type argument to this DTO.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
