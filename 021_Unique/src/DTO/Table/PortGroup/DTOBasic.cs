/*
 * Maps one PortGroup row to an object for both the DTOReflection and NPoco layers, with GUID as
 * the primary key and column names taken from SchemaDef.
 */
using Unique.CoreBase.DTO;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;
using System.Web;

namespace Unique.DTO.Table.PortGroup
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

		[DTOReflection.Column(SchemaDef.FdSwitchGUID)]
		[Column(SchemaDef.FdSwitchGUID)]
		public Guid SwitchGUID { get; set; }

		/// <summary>
		/// SiteGUID is the only nullable property, while SwitchGUID is a plain Guid that defaults
		/// to Guid.Empty.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdSiteGUID)]
		[Column(SchemaDef.FdSiteGUID)]
		public Guid? SiteGUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdPortGroupName)]
		[Column(SchemaDef.FdPortGroupName)]
		public string PortGroupName { get; set; }

		[DTOReflection.Column(SchemaDef.FdDescription)]
		[Column(SchemaDef.FdDescription)]
		public string Description { get; set; }

		[DTOReflection.Column(SchemaDef.FdPortRangeMask)]
		[Column(SchemaDef.FdPortRangeMask)]
		public string PortRangeMask { get; set; }

		/// <summary>
		/// A shallow MemberwiseClone is enough, since every property is a Guid, a Guid? or a
		/// string.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
}
