/*
 * Holds the name of the PortAssignedBySwitchAndSite table or view and of its eight columns as
 * compile-time string constants, so query code can refer to them without repeating the literals.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using Column = Unique.Utilities.DTO.Reflection.ColumnAttribute;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.View.PortAssignedBySwitchAndSite
{
	public class SchemaDef
	{
		/// <summary>
		/// Const values are built into each caller's code, so a caller in another assembly keeps an
		/// old value until that assembly is rebuilt.
		/// </summary>
		public const string TableOrViewName = "PortAssignedBySwitchAndSite";
		public const string FdGUID = "GUID";
		public const string FdPortGroupGUID = "PortGroupGUID";
		public const string FdPortName = "Port_Name";
		public const string FdCardType = "Card_Type";
		public const string FdSwitchGUID = "SwitchGUID";
		public const string FdStartOption = "Start_Option";
		public const string FdBad = "Bad";
		public const string FdSiteGUID = "SiteGUID";
	}
}
