/*
 * Maps one FrameworkDisplayReadOnlyFieldProfile row. Both attribute sets declare only DisplayKey
 * and StandardFieldName as the key, so ProfileGUID is mapped as an ordinary column, while
 * Compare.IsMatch also checks it.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.FrameworkDisplayReadOnlyFieldProfile
{
	[Serializable]
	[TableOrView("FrameworkDisplayReadOnlyFieldProfile")]
	[NPoco.TableName("FrameworkDisplayReadOnlyFieldProfile")]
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

		[Column("ProfileGUID")]
		[NPoco.Column("ProfileGUID")]
		public Guid ProfileGUID { get; set; }

	/// <summary>
	/// Shallow copy of both strings and the Guid.
	/// </summary>
	public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }

	}

}
