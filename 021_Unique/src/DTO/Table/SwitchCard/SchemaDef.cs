using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchCard
{
public partial class SchemaDef
{
	/// <summary>
	/// Must stay equal to the TableName attribute and to SchemaName.TableOrViewName(). The Fd
	/// constants below must likewise match the Column attributes on DTOBasic.
	/// </summary>
	public const string TableOrViewName = "SwitchCard";
	
	/// <summary>
	/// Unique identifying ID for every record created.
	/// </summary>
	public const string FdGUID = "GUID";

	/// <summary>
	/// Each switch card must have a unique GUID and must correspond to the GUID of a particular switch entry
	/// </summary>
	public const string FdSwitchGUID = "SwitchGUID";

	/// <summary>
	/// Names for switch cards created by customers and which need to be mapped to cair types
	/// </summary>
	public const string FdName = "Name";

	/// <summary>
	/// Descriptions of the types of switch cards
	/// </summary>
	public const string FdDescription = "Description";
}
}
