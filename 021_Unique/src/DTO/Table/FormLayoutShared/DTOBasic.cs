/*
 * Maps one FormLayoutShared row, keyed by GUID, through two parallel attribute sets, the project's
 * own and NPoco's, so each column name must stay identical in both.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.FormLayoutShared
{
	[Serializable]
	[TableOrView("FormLayoutShared")]
	[NPoco.TableName("FormLayoutShared")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Column("FormLayoutKey")]
		[NPoco.Column("FormLayoutKey")]
		public string FormLayoutKey { get; set; }

		/// <summary>
		/// The property name differs from its column, which is Layout_Name.
		/// </summary>
		[Column("Layout_Name")]
		[NPoco.Column("Layout_Name")]
		public string LayoutName { get; set; }

		[Column("Version")]
		[NPoco.Column("Version")]
		public int Version { get; set; }

		[Column("Data")]
		[NPoco.Column("Data")]
		public byte[] Data { get; set; }

	/// <summary>
	/// Shallow copy: the Data array is shared with the original.
	/// </summary>
	public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }

	}

}
