using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Reflection;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.Table.AppearanceByUser
{
	/// <summary>
	/// One appearance row, keyed by its own GUID. UserGUID is a separate column.
	/// </summary>
	[Serializable()]
	[TableOrViewAttribute("AppearanceByUser")]
	[TableName("AppearanceByUser")]
    [PrimaryKey("GUID")]
	[ExplicitColumns]
	public class DTOBasic: IDTOBase, GUIDField
	{ 
		[PrimaryKeyAttribute]
		[ColumnAttribute("GUID")]
		[Column("GUID")]
		public System.Guid GUID { get; set; }
		[ColumnAttribute("UserGUID")]
		[Column("UserGUID")]
		public System.Guid UserGUID { get; set; }
		[ColumnAttribute("Appearance")]
		[Column("Appearance")]
		public string Appearance { get; set; }
		/// <summary>
		/// Shallow copy, in which the Guids and the string cannot be altered through either
		/// instance.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
	} 
} // namespace 
