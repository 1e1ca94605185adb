/*
 * Maps one PortImport row onto an object, tagging each property twice (with the unqualified Column
 * attribute and with NPoco's), and offers Copy for a detached duplicate.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.PortImport
{
	[TableOrView("PortImport")]
	[NPoco.TableName("PortImport")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	[Serializable]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID { get; set; }


		[Column("SwitchGUID")]
		[NPoco.Column("SwitchGUID")]
		public Guid SwitchGUID { get; set; }


		[Column("Port_Name")]
		[NPoco.Column("Port_Name")]
		public string PortName { get; set; }


		[Column("Card_Type")]
		[NPoco.Column("Card_Type")]
		public byte CardType { get; set; }


		[Column("Card_Name")]
		[NPoco.Column("Card_Name")]
		public string CardName { get; set; }


		[Column("Start_Option")]
		[NPoco.Column("Start_Option")]
		public byte StartOption { get; set; }


		[Column("Status")]
		[NPoco.Column("Status")]
		public byte Status { get; set; }
		/// <summary>
		/// MemberwiseClone is shallow, but every field is a Guid, a byte or an immutable string, so
		/// edits to the copy never reach the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}

	}
}
