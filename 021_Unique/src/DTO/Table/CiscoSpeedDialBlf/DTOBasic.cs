using System;
using System.Data.Common;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Entities;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataDef;
using Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonColumn;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CiscoSpeedDialBlf {
	/// <summary>
	/// One speed-dial or busy-lamp button row, tied to a standard button through
	/// StandardButtonGUID. It implements IDTOStandardButtonAssoc for code that handles such links
	/// generically.
	/// </summary>
	[Serializable]
	[TableOrView("CiscoSpeedDialBlf")]
	[TableName("CiscoSpeedDialBlf"), PrimaryKey("GUID"), ExplicitColumns]
	public class DTOBasic : IDTOStandardButtonAssoc, IDTOBase, GUIDField {
		[Column("GUID"), Lib.NPoco.Column("GUID"), PrimaryKey]
		public Guid GUID {get; set;}
		[Column("StandardButtonGUID"), Lib.NPoco.Column("StandardButtonGUID")]
		public Guid StandardButtonGUID {get; set;}
		[Column("Directory_Number"), Lib.NPoco.Column("Directory_Number")]
		public string DirectoryNumber {get; set;}
		[Column("Label"), Lib.NPoco.Column("Label")]
		public string Label {get; set;}
		[Column("ASCII_Label"), Lib.NPoco.Column("ASCII_Label")]
		public string ASCIILabel {get; set;}
		[Column("Destination"), Lib.NPoco.Column("Destination")]
		public string Destination {get; set;}
		/// <summary>
		/// Nullable byte, so the value is null or a whole number from 0 to 255.
		/// </summary>
		[Column("SwitchIndex"), Lib.NPoco.Column("SwitchIndex")]
		public byte? SwitchIndex {get; set;}
		[Column("Unassigned"), Lib.NPoco.Column("Unassigned")]
		public bool Unassigned {get; set;}
		/// <summary>
		/// Shallow copy. All fields are value types or immutable strings, so the copy is
		/// independent.
		/// </summary>
		public DTOBasic Copy() {
			return (DTOBasic) this.MemberwiseClone();
		}
	}
}
