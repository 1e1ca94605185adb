/*
 * Maps one row of the CiscoSpeedDialBlf table to a serializable object. Each property carries two
 * column attributes, one Reflection and one NPoco, with the same column name, and both mappings
 * use GUID as the primary key. Property and column names differ where the column has underscores:
 * DirectoryNumber maps to Directory_Number, and ASCIILabel maps to ASCII_Label.
 */
using System;
using System.Data.Common;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CiscoSpeedDialBlf {
	[Serializable]
	[TableOrView("CiscoSpeedDialBlf")]
	[TableName("CiscoSpeedDialBlf"), Unique.Lib.NPoco.PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOStandardButtonAssoc, IDTOBase, GUIDField {
		[Unique.Utilities.DTO.Reflection.Column("GUID"), Lib.NPoco.Column("GUID"), Unique.Utilities.DTO.Reflection.PrimaryKey]
		public Guid GUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("StandardButtonGUID"), Lib.NPoco.Column("StandardButtonGUID")]
		public Guid StandardButtonGUID {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Directory_Number"), Lib.NPoco.Column("Directory_Number")]
		public string DirectoryNumber {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Label"), Lib.NPoco.Column("Label")]
		public string Label {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("ASCII_Label"), Lib.NPoco.Column("ASCII_Label")]
		public string ASCIILabel {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Destination"), Lib.NPoco.Column("Destination")]
		public string Destination {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("SwitchIndex"), Lib.NPoco.Column("SwitchIndex")]
		public byte? SwitchIndex {get; set;}
		[Unique.Utilities.DTO.Reflection.Column("Unassigned"), Lib.NPoco.Column("Unassigned")]
		public bool Unassigned {get; set;}
		/// <summary>
		/// Returns a shallow copy. Every property is a value type or an immutable string, so
		/// changing the copy leaves the original as it was.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
