/*
 * Maps one AppearanceByUser row, keyed by GUID, to an object whose three properties carry matching
 * column attributes from both attribute sets.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.AppearanceByUser
{
	[Serializable()]
	[TableOrViewAttribute("AppearanceByUser")]
	[TableName("AppearanceByUser")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{ 
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public System.Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("UserGUID")]
		[Unique.Lib.NPoco.Column("UserGUID")]
		public System.Guid UserGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Appearance")]
		[Unique.Lib.NPoco.Column("Appearance")]
		public string Appearance { get; set; }
		/// <summary>
		/// Shallow copy via MemberwiseClone; with only Guid and string properties, changing the
		/// copy never alters the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	} 
} // namespace 
