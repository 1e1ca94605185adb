/*
 * Builds column-name strings for AS5300Phone queries from the SchemaDef constants, either bare or
 * qualified with the table name. Every Fn method follows the same pattern, so a new column needs a
 * SchemaDef constant and a matching method here.
 */
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.AS5300Phone {
	/// <summary>
	/// The methods are instance members, so SchemaCustom inherits them and the class can be the
	/// schema type argument of InstanceTableQuery.
	/// </summary>
	public class SchemaName {

		/// <summary>
		/// Returns the same constant that each Fn method prepends, so the table name and the
		/// qualified names cannot disagree.
		/// </summary>
		public string  TableOrViewName() {
			return SchemaDef.TableOrViewName;
		}

		#region Field Name Functions

		/// <summary>
		/// Returns the bare column name by default, and FnGUID(true) gives "AS5300Phone.GUID". The
		/// qualifier is joined with a plain dot and no quoting or brackets. Use the qualified form
		/// when a query joins another table with a column of the same name, such as WorkProject,
		/// which also has GUID and SwitchGUID.
		/// </summary>
		public string FnGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnSwitchGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdSwitchGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnDomain (bool includeTableName = false) {
			var retVal = SchemaDef.FdDomain;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnType (bool includeTableName = false) {
			var retVal = SchemaDef.FdType;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		/// <summary>
		/// SchemaCustom returns this from BilledAssignmentJoinField and passes its includeTableName
		/// flag through unchanged.
		/// </summary>
		public string FnUserDirectoryNumber (bool includeTableName = false) {
			var retVal = SchemaDef.FdUserDirectoryNumber;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		/// <summary>
		/// This column spells Guid in mixed case, unlike GUID elsewhere, so
		/// FnNumberPlanListingGuid() returns "NumberPlanListingGuid".
		/// </summary>
		public string FnNumberPlanListingGuid (bool includeTableName = false) {
			var retVal = SchemaDef.FdNumberPlanListingGuid;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnFirstName (bool includeTableName = false) {
			var retVal = SchemaDef.FdFirstName;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnLastName (bool includeTableName = false) {
			var retVal = SchemaDef.FdLastName;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnEMailAddress (bool includeTableName = false) {
			var retVal = SchemaDef.FdEMailAddress;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		/// <summary>
		/// The port and pickup-group columns keep the AS5300_ prefix: FnAS5300Port(false) returns
		/// "AS5300_Port".
		/// </summary>
		public string FnAS5300Port (bool includeTableName = false) {
			var retVal = SchemaDef.FdAS5300Port;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnAS5300CallPickupGroup (bool includeTableName = false) {
			var retVal = SchemaDef.FdAS5300CallPickupGroup;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		/// <summary>
		/// The five Misc helpers differ only in the trailing digit, so FnAS5300Misc3(true) returns
		/// "AS5300Phone.AS5300_Misc_3".
		/// </summary>
		public string FnAS5300Misc1 (bool includeTableName = false) {
			var retVal = SchemaDef.FdAS5300Misc1;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnAS5300Misc2 (bool includeTableName = false) {
			var retVal = SchemaDef.FdAS5300Misc2;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnAS5300Misc3 (bool includeTableName = false) {
			var retVal = SchemaDef.FdAS5300Misc3;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnAS5300Misc4 (bool includeTableName = false) {
			var retVal = SchemaDef.FdAS5300Misc4;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnAS5300Misc5 (bool includeTableName = false) {
			var retVal = SchemaDef.FdAS5300Misc5;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnSiteGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdSiteGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		public string FnOrganizationGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdOrganizationGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnPublishing(true) returns "AS5300Phone.Publishing".
		/// </summary>
		public string FnPublishing (bool includeTableName = false) {
			var retVal = SchemaDef.FdPublishing;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "." + retVal;
			}
			return retVal;
		}

		#endregion Field Name Functions

	}

}
