/*
 * Gives the MinAndMaxBtnNumberPerSetPerSwitch view name and its four column names as compile-time
 * constants.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.MinAndMaxBtnNumberPerSetPerSwitch
{
	public class SchemaDef
  {
  	/// <summary>
  	/// Const values are inlined into calling code at compile time, so changing one requires
  	/// rebuilding those callers.
  	/// </summary>
  	public const string TableOrViewName		= "MinAndMaxBtnNumberPerSetPerSwitch";
  	public const string FdGUID		= "GUID";
  	public const string FdSwitchGUID		= "SwitchGUID";
  	public const string FdMinBtnNumber		= "MinBtnNumber";
  	public const string FdMaxBtnNumber		= "MaxBtnNumber";
  }
}
