/*
 * Produces PortsBySwitch column names from the SchemaDef constants, either bare or qualified as
 * view.column. Every Fn method follows one pattern: read the constant, prepend the view name and a
 * dot only when includeTableName is true, and return the result.
 */
namespace Unique.DTO.View.PortsBySwitch
{
	public class SchemaName
	{
		/// <summary>
		/// Returns the same constant as SchemaDef.TableOrViewName, which is also the prefix used by
		/// the qualified forms below.
		/// </summary>
		public string TableOrViewName() {return Unique.DTO.View.PortsBySwitch.SchemaDef.TableOrViewName;}
		public string FnGUID(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.FdGUID; if (includeTableName){fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnPortGroupGUID(true) yields "PortsBySwitch.PortGroupGUID"; the text is concatenated as
		/// is, with no brackets or quotes.
		/// </summary>
		public string FnPortGroupGUID(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.FdPortGroupGUID; if (includeTableName){fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnPortName(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.FdPortName; if (includeTableName){fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnCardType(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.FdCardType; if (includeTableName){fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnSwitchGUID(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.FdSwitchGUID; if (includeTableName){fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		public string FnStartOption(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.FdStartOption; if (includeTableName){fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
		/// <summary>
		/// FnBad() returns "Bad" alone, since includeTableName defaults to false.
		/// </summary>
		public string FnBad(bool includeTableName=false) {string fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.FdBad; if (includeTableName){fieldName = Unique.DTO.View.PortsBySwitch.SchemaDef.TableOrViewName + "." + fieldName;} return fieldName;}
	}
}
