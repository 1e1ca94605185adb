/*
 * Builds PortsAll column names from SchemaDef, optionally prefixed with the view name. The class
 * holds no state, so any instance returns the same strings.
 */
namespace Unique.DTO.View.PortsAll
{
	public class SchemaName
	{
		public string TableOrViewName() {return Unique.DTO.View.PortsAll.SchemaDef.TableOrViewName;}
		/// <summary>
		/// With includeTableName true, FnGUID returns "PortsAll.GUID"; the default false gives just
		/// "GUID", and no quoting is added either way.
		/// </summary>
		public string FnGUID(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsAll.SchemaDef.FdGUID; if (includeTableName){fieldName = Unique.DTO.View.PortsAll.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnSwitchGUID(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsAll.SchemaDef.FdSwitchGUID; if (includeTableName){fieldName = Unique.DTO.View.PortsAll.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnPortName(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsAll.SchemaDef.FdPortName; if (includeTableName){fieldName = Unique.DTO.View.PortsAll.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnCardType(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsAll.SchemaDef.FdCardType; if (includeTableName){fieldName = Unique.DTO.View.PortsAll.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
	}
}
