/*
 * Maps one FrameworkDisplayHiddenFieldSystem row, keyed by DisplayKey plus StandardFieldName and
 * with no profile or user column. The project's attributes and NPoco's are applied in parallel.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldSystem
{
	[Serializable]
	[TableOrView("FrameworkDisplayHiddenFieldSystem")]
	[NPoco.TableName("FrameworkDisplayHiddenFieldSystem")]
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

	/// <summary>
	/// Shallow copy; both fields are immutable strings.
	/// </summary>
	public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }

	}

}
