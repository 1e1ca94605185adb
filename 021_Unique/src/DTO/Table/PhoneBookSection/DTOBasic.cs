/*
 * Maps one PhoneBookSection row to an object for two mapping layers, the DTOReflection attributes
 * and the NPoco attributes. Both layers get the same table name, primary key and column names from
 * the SchemaDef constants. With ExplicitColumns, NPoco maps only the properties marked Column.
 */
using Unique.CoreBase.DTO;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;
using System.Web;

namespace Unique.DTO.Table.PhoneBookSection
{
    [Serializable]
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
	{
		[DTOReflection.PrimaryKey]
		[DTOReflection.Column(SchemaDef.FdGUID)]
		[Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdSiteGUID)]
		[Column(SchemaDef.FdSiteGUID)]
		public Guid SiteGUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdPhoneBookSectionCode)]
		[Column(SchemaDef.FdPhoneBookSectionCode)]
		public string PhoneBookSectionCode { get; set; }

		[DTOReflection.Column(SchemaDef.FdPhoneBookSectionName)]
		[Column(SchemaDef.FdPhoneBookSectionName)]
		public string PhoneBookSectionName { get; set; }

		[DTOReflection.Column(SchemaDef.FdSortOrder)]
		[Column(SchemaDef.FdSortOrder)]
		public Int32 SortOrder { get; set; }

		[DTOReflection.Column(SchemaDef.FdNewPage)]
		[Column(SchemaDef.FdNewPage)]
		public bool NewPage { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a Guid, int, bool or immutable
		/// string, so setting properties on the copy leaves the original unchanged.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
}
