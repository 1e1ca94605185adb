using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.FrameworkDisplayHiddenFieldProfile
{
	/// <summary>
	/// The composite key is DisplayKey, StandardFieldName and ProfileGUID, so each profile keeps
	/// its own row for a field.
	/// </summary>
	[Serializable]
	[TableOrView("FrameworkDisplayHiddenFieldProfile")]
	[NPoco.TableName("FrameworkDisplayHiddenFieldProfile")]
	[NPoco.PrimaryKey("DisplayKey,StandardFieldName,ProfileGUID")]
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

		[PrimaryKey]
		[Column("ProfileGUID")]
		[NPoco.Column("ProfileGUID")]
		public Guid ProfileGUID { get; set; }

	/// <summary>
	/// Shallow member copy; all members are immutable.
	/// </summary>
	public DTOBasic Copy() { return (DTOBasic)MemberwiseClone(); }

	}

}
