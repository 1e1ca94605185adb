/*
 * Supplies the table name and each column name at run time. Query passes this class as a type
 * argument to InstanceTableQuery. Every column method follows one pattern: start from its own
 * literal, then prefix the table name and a dot only when asked. The literals are the database
 * names, not the property names.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.BaseClass;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.CiscoSpeedDialBlf {
public class SchemaName {
	public string TableOrViewName() {
		return "CiscoSpeedDialBlf";
	}
	/// <summary>
	/// With includeTableName true, the result is table dot column; for example, FnGUID(true) gives
	/// CiscoSpeedDialBlf.GUID. No quoting or bracketing is added, and the default false returns the
	/// bare column.
	/// </summary>
	public string FnGUID(bool includeTableName = false) {
		string s = "GUID";
		if(includeTableName) {
			s = "CiscoSpeedDialBlf." + s;
		}
		return s;
	}
	public string FnStandardButtonGUID(bool includeTableName = false) {
		string s = "StandardButtonGUID";
		if(includeTableName) {
			s = "CiscoSpeedDialBlf." + s;
		}
		return s;
	}
	/// <summary>
	/// Returns the underscored column name, so FnDirectoryNumber(true) gives
	/// CiscoSpeedDialBlf.Directory_Number rather than the property name.
	/// </summary>
	public string FnDirectoryNumber(bool includeTableName = false) {
		string s = "Directory_Number";
		if(includeTableName) {
			s = "CiscoSpeedDialBlf." + s;
		}
		return s;
	}
	public string FnLabel(bool includeTableName = false) {
		string s = "Label";
		if(includeTableName) {
			s = "CiscoSpeedDialBlf." + s;
		}
		return s;
	}
	public string FnASCIILabel(bool includeTableName = false) {
		string s = "ASCII_Label";
		if(includeTableName) {
			s = "CiscoSpeedDialBlf." + s;
		}
		return s;
	}
	public string FnDestination(bool includeTableName = false) {
		string s = "Destination";
		if(includeTableName) {
			s = "CiscoSpeedDialBlf." + s;
		}
		return s;
	}
	public string FnSwitchIndex(bool includeTableName = false) {
		string s = "SwitchIndex";
		if(includeTableName) {
			s = "CiscoSpeedDialBlf." + s;
		}
		return s;
	}
	public string FnUnassigned(bool includeTableName = false) {
		string s = "Unassigned";
		if(includeTableName) {
			s = "CiscoSpeedDialBlf." + s;
		}
		return s;
	}
}
}
