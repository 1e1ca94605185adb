/*
 * Supplies the EmailTemplate table name and column names at run time for InstanceTableQuery. Each
 * method returns its column, bare or prefixed with the table name and a dot.
 */
using Unique.CoreBase.Root.DAOCore;
using Unique.Utilities.BaseClass;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;

namespace Unique.DTO.Table.EmailTemplate {
public class SchemaName {
	public string TableOrViewName() {
		return "EmailTemplate";
	}
	/// <summary>
	/// For example, FnGUID(true) gives EmailTemplate.GUID, while the default false gives GUID.
	/// Nothing is quoted or escaped.
	/// </summary>
	public string FnGUID(bool includeTableName = false) {
		string s = "GUID";
		if(includeTableName) {
			s = "EmailTemplate." + s;
		}
		return s;
	}
	public string FnEvent(bool includeTableName = false) {
		string s = "Event";
		if(includeTableName) {
			s = "EmailTemplate." + s;
		}
		return s;
	}
	public string FnSubject(bool includeTableName = false) {
		string s = "Subject";
		if(includeTableName) {
			s = "EmailTemplate." + s;
		}
		return s;
	}
	public string FnBody(bool includeTableName = false) {
		string s = "Body";
		if(includeTableName) {
			s = "EmailTemplate." + s;
		}
		return s;
	}
	public string FnVariables(bool includeTableName = false) {
		string s = "Variables";
		if(includeTableName) {
			s = "EmailTemplate." + s;
		}
		return s;
	}
	public string FnEnabled(bool includeTableName = false) {
		string s = "Enabled";
		if(includeTableName) {
			s = "EmailTemplate." + s;
		}
		return s;
	}
}
}
