/*
 * Maps each row of the PrimaryNumberOnSet view onto a DTOBasic object, taking every column name
 * from SchemaDef so the NPoco and reflection mappings agree. Copy returns a separate instance.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;

namespace Unique.DTO.View.PrimaryNumberOnSet
{
	[Serializable]
	[Unique.Utilities.DTO.Reflection.TableOrView("PrimaryNumberOnSet")]
	[TableName("PrimaryNumberOnSet")]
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
		/// Held as a byte, so only values from 0 to 255 fit.
		/// </summary>
		[Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdButtonNumber)]
		public byte ButtonNumber { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdPortName)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPortName)]
		public string PortName { get; set; }

		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGuid)]
		[Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGuid)]
		public Guid? SwitchGuid { get; set; }

		/// <summary>
		/// Makes a shallow copy. All members are value types, nullable value types or strings, so
		/// the copy is independent of the original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
}
