/*
 * Maps one PhoneBookModifyRequest row to an object for two attribute-driven layers, DTOReflection
 * and NPoco, which name the same table, key and columns. Query uses it as its row type, and
 * Compare reads all nine of its properties.
 */
using System;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
namespace Unique.DTO.Table.PhoneBookModifyRequest {
	/// <summary>
	/// With ExplicitColumns, NPoco maps only properties marked with Column, so a new property needs
	/// both Column attributes to be read and written.
	/// </summary>
	[Serializable]
	[DTOReflection.TableOrView("PhoneBookModifyRequest")]
	[TableName("PhoneBookModifyRequest")]
	[PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField {
		[DTOReflection.PrimaryKey] [DTOReflection.Column("GUID")]
		[Column("GUID")] public Guid GUID { get; set; }
		[DTOReflection.Column("SetMainGUID")] [Column("SetMainGUID")] public Guid SetMainGUID { get; set; }
		[DTOReflection.Column("OrganizationGUID")] [Column("OrganizationGUID")] public Guid? OrganizationGUID { get; set; }
		[DTOReflection.Column("Primary_Number")] [Column("Primary_Number")] public String PrimaryNumber { get; set; }
		[DTOReflection.Column("Directory_Number")] [Column("Directory_Number")] public String DirectoryNumber { get; set; }
		[DTOReflection.Column("SiteGUID")] [Column("SiteGUID")] public Guid? SiteGUID { get; set; }
		[DTOReflection.Column("BuildingGUID")] [Column("BuildingGUID")] public Guid? BuildingGUID { get; set; }
		[DTOReflection.Column("Room")] [Column("Room")] public String Room { get; set; }
		[DTOReflection.Column("Job_Description")] [Column("Job_Description")] public String JobDescription { get; set; }
		/// <summary>
		/// Shallow copy; every property is a Guid, Guid? or String, so the copy can be changed
		/// without affecting the original.
		/// </summary>
		public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone(); }
	}
}
