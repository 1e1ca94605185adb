/*
 * Returns CESRepairQueue column names for building queries, either bare or prefixed with the table
 * name.
 */
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CESRepairQueue {
	public class SchemaName {

		public string  TableOrViewName() {
			return SchemaDef.TableOrViewName;
		}

		#region Field Name Functions

		/// <summary>
		/// FnGUID(true) returns "CESRepairQueue.GUID", and with false or no argument it returns
		/// "GUID".
		/// </summary>
		public string FnGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnRepairType (bool includeTableName = false) {
			var retVal = SchemaDef.FdRepairType;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnActionsBeforeRepair(true) yields "CESRepairQueue.ActionsBeforeRepair"; these column
		/// names have no underscores.
		/// </summary>
		public string FnActionsBeforeRepair (bool includeTableName = false) {
			var retVal = SchemaDef.FdActionsBeforeRepair;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}

		#endregion Field Name Functions

	}

}
