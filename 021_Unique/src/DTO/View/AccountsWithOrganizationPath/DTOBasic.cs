/*
 * Maps a row of the AccountsWithOrganizationPath view onto a DTO and declares a member-less Query
 * type bound to it. Column names come from SchemaDef constants, applied through both the
 * reflection-layer and the NPoco Column attributes.
 */
using System;
using System.Data.SqlTypes;

using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities;


namespace Unique.DTO.View.AccountsWithOrganizationPath
{
    /// <summary>
    /// Because of ExplicitColumns, NPoco maps only properties that carry its Column attribute.
    /// </summary>
    [Serializable, TableOrView (SchemaDef.TableOrViewName), TableName(SchemaDef.TableOrViewName), ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
        {
		// These are the DTO's properties
		

		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID), Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]public Guid GUID {get; set;}
		/// <summary>
		/// OrgGUID is Guid?, so a row can hold null here, unlike the non-nullable GUID.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrgGUID), Unique.Lib.NPoco.Column(SchemaDef.FdOrgGUID)]public Guid? OrgGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAccountNumber), Unique.Lib.NPoco.Column(SchemaDef.FdAccountNumber)]public string AccountNumber {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationName), Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationName)]public string OrganizationName {get; set;}
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationPath), Unique.Lib.NPoco.Column(SchemaDef.FdOrganizationPath)]public string OrganizationPath {get; set;}


        public DTOBasic Copy()
        {
            // The clone is shallow, but with only structs and strings as members the two instances
            // share nothing that can be changed.
            return (DTOBasic)MemberwiseClone();
        }
    }

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    { }
}
