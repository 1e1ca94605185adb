/*
 * Maps one FrameworkDisplayHiddenFieldUser row. Both attribute sets declare only DisplayKey and
 * StandardFieldName as the key, so UserGUID is mapped as an ordinary column, while Compare.IsMatch
 * also checks it.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldUser
{
	[Serializable]
	[TableOrView("FrameworkDisplayHiddenFieldUser")]
	[NPoco.TableName("FrameworkDisplayHiddenFieldUser")]
	[NPoco.PrimaryKey("DisplayKey,StandardFieldName")]
	[NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{

		[PrimaryKey]
		[Column("DisplayKey")]
		[NPoco.Column("DisplayKey")]
		public string DisplayKey { get; set; }

		[PrimaryKey]
		[Column("StandardFieldName")]
		[NPoco.Column("StandardFieldName")]
		public string StandardFieldName { get; set; }

		[Column("UserGUID")]
		[NPoco.Column("UserGUID")]
		public Guid UserGUID { get; set; }

	/// <summary>
	/// Shallow copy of all three values.
	/// </summary>
	public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }

	}

}
