/*
 * Maps one FrameworkFieldCustomName row, keyed only by StandardFieldName with CustomFieldName as
 * its one non-key column. Project and NPoco attributes map each column in parallel.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.FrameworkFieldCustomName
{
	[Serializable]
	[TableOrView("FrameworkFieldCustomName")]
	[NPoco.TableName("FrameworkFieldCustomName")]
	[NPoco.PrimaryKey("StandardFieldName")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{

		[PrimaryKey]
		[Column("StandardFieldName")]
		[NPoco.Column("StandardFieldName")]
		public string StandardFieldName { get; set; }

		[Column("CustomFieldName")]
		[NPoco.Column("CustomFieldName")]
		public string CustomFieldName { get; set; }

	/// <summary>
	/// Shallow copy; because both strings are immutable, changing the copy leaves the original
	/// unchanged.
	/// </summary>
	public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }

	}

}
