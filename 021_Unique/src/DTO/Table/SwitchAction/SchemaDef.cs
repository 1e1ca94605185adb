using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.SwitchAction
{
public partial class SchemaDef
{
	/// <summary>
	/// Must match the TableName attribute and SchemaName.TableOrViewName(). Each Fd constant must
	/// equal the Column attribute on the matching DTOBasic property.
	/// </summary>
	public const string TableOrViewName = "SwitchAction";
	
	/// <summary>
	/// Unique GUID
	/// </summary>
	public const string FdGUID = "GUID";

	/// <summary>
	/// SwitchGUID column on the switch table
	/// </summary>
	public const string FdSwitchGUID = "SwitchGUID";

	/// <summary>
	/// Local name for the action
	/// </summary>
	public const string FdActionName = "Action_Name";

	/// <summary>
	/// Numeric equivalent of cairs action text name
	/// </summary>
	public const string FdCairsAction = "CairsAction";

	/// <summary>
	/// the set (line, trunk, feature group) that this action is set against
	/// </summary>
	public const string FdSetCategory = "SetCategory";
}
}
