/*
 * Maps each row of the PrimaryNumberOnSetCisco view onto a DTOBasic object, taking every column
 * name from SchemaDef so both attribute sets agree. Copy returns a separate instance.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;

namespace Unique.DTO.View.PrimaryNumberOnSetCisco
{
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("PrimaryNumberOnSetCisco")]
	[TableName("PrimaryNumberOnSetCisco")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdDirectoryNumber)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryNumber)]
		public string DirectoryNumber { get; set; }

		/// <summary>
		/// Declared as an Int32 here, which is wider than the byte used for the same column name in
		/// PrimaryNumberOnSet.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdButtonNumber)]
		public Int32 ButtonNumber { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdMACAddress)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMACAddress)]
		public string MACAddress { get; set; }

		/// <summary>
		/// Non-nullable, so a new instance holds a default value until it is set.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGuid)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGuid)]
		public Guid SwitchGuid { get; set; }

		/// <summary>
		/// Makes a shallow copy. All members are value types or strings, so the copy is independent
		/// of the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
}
