/*
 * Maps one row of the GeneralTaskType table. Both the NPoco attributes and the project's own
 * reflection attributes bind GUID as the primary key and General_Task_Type as a text column.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.GeneralTaskType
{
	[Serializable]
	[TableOrView("GeneralTaskType")]
	[NPoco.TableName("GeneralTaskType")]
	[NPoco.PrimaryKey("GUID")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{

		[PrimaryKey]
		[Column("GUID")]
		[NPoco.Column("GUID")]
		public Guid GUID { get; set; }

		[Column("General_Task_Type")]
		[NPoco.Column("General_Task_Type")]
		public string GeneralTaskType { get; set; }

	/// <summary>
	/// Makes a shallow copy. GUID is a value type and strings are immutable, so editing the copy
	/// leaves the original unchanged.
	/// </summary>
	public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }

	}

}
