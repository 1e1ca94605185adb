/*
 * Returns PortImport's table name and, for each column, either the bare column name or the
 * table-qualified form, chosen by one flag; the class holds no state.
 */
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.PortImport
{
	public class SchemaName
	{
		/// <summary>
		/// This is the same literal as SchemaDef.TableOrViewName and the DTOBasic attributes, so
		/// the three must stay in step.
		/// </summary>
		public string TableOrViewName()
		{	
		  return "PortImport";
		}

		/// <summary>
		/// With includeTableName false (the default) this returns "GUID"; with true it prefixes the
		/// table and a dot, giving "PortImport.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{	
			string str = "GUID";
			if (includeTableName)
			{
				str = "PortImport" + "." + str;
			}
			return str;
		}

		public string FnSwitchGUID(bool includeTableName = false)
		{	
			string str = "SwitchGUID";
			if (includeTableName)
			{
				str = "PortImport" + "." + str;
			}
			return str;
		}

		/// <summary>
		/// Returns the database spelling, not the property name: FnPortName(true) gives
		/// "PortImport.Port_Name".
		/// </summary>
		public string FnPortName(bool includeTableName = false)
		{	
			string str = "Port_Name";
			if (includeTableName)
			{
				str = "PortImport" + "." + str;
			}
			return str;
		}

		public string FnCardType(bool includeTableName = false)
		{	
			string str = "Card_Type";
			if (includeTableName)
			{
				str = "PortImport" + "." + str;
			}
			return str;
		}

		public string FnCardName(bool includeTableName = false)
		{	
			string str = "Card_Name";
			if (includeTableName)
			{
				str = "PortImport" + "." + str;
			}
			return str;
		}

		public string FnStartOption(bool includeTableName = false)
		{	
			string str = "Start_Option";
			if (includeTableName)
			{
				str = "PortImport" + "." + str;
			}
			return str;
		}

		public string FnStatus(bool includeTableName = false)
		{	
			string str = "Status";
			if (includeTableName)
			{
				str = "PortImport" + "." + str;
			}
			return str;
		}
	}
}
