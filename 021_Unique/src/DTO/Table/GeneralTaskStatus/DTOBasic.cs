/*
 * Maps one GeneralTaskStatus row keyed by GUID. Its GeneralTaskStatus property reads and writes
 * the column General_Task_Status, and the project and NPoco attributes must keep that name
 * identical.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.GeneralTaskStatus
{
	[Serializable]
	[TableOrView("GeneralTaskStatus")]
	[NPoco.TableName("GeneralTaskStatus")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Column("General_Task_Status")]
		[NPoco.Column("General_Task_Status")]
		public string GeneralTaskStatus { get; set; }

	/// <summary>
	/// Shallow copy of the Guid and the immutable string.
	/// </summary>
	public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }

	}

}
