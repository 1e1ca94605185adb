/*
 * Produces WorkProject column names for query building, each either bare or prefixed with
 * "WorkProject.". Every Fn method reads one SchemaDef constant and adds the prefix only when
 * includeTableName is true, so the result depends only on the column and the flag. Adding a column
 * means adding a SchemaDef constant plus a matching method here.
 */
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkProject {
	/// <summary>
	/// Holds no state, so every call returns the same string for the same argument.
	/// </summary>
	public class SchemaName {

		/// <summary>
		/// Returns "WorkProject", the same constant that each Fn method prepends.
		/// </summary>
		public string  TableOrViewName() {
			return SchemaDef.TableOrViewName;
		}

		#region Field Name Functions

		/// <summary>
		/// FnGUID() returns "GUID" and FnGUID(true) returns "WorkProject.GUID". The prefix is
		/// joined with a plain dot and no quoting.
		/// </summary>
		public string FnGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// For an underscored column, FnGeneralOrderNumber(true) gives
		/// "WorkProject.General_Order_Number".
		/// </summary>
		public string FnGeneralOrderNumber (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderNumber;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// SiteGUID, SwitchGUID and OrganizationGUID also exist on AS5300Phone, so the
		/// table-qualified form tells them apart in a query over both tables.
		/// </summary>
		public string FnSiteGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdSiteGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnDescription(true) returns "WorkProject.Description". The bare form is ambiguous if
		/// another table in the query also has a Description column.
		/// </summary>
		public string FnDescription (bool includeTableName = false) {
			var retVal = SchemaDef.FdDescription;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnCreatedByUserGUID() returns "CreatedByUserGUID", with no underscores, unlike the
		/// descriptive columns further down.
		/// </summary>
		public string FnCreatedByUserGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdCreatedByUserGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// Returns "BuildingGUID", or "WorkProject.BuildingGUID" when qualified.
		/// </summary>
		public string FnBuildingGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdBuildingGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnSwitchGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdSwitchGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnOrganizationGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdOrganizationGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// Returns "SubscriberGUID", qualified as "WorkProject.SubscriberGUID" when
		/// includeTableName is true.
		/// </summary>
		public string FnSubscriberGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdSubscriberGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// Keeps the mixed-case spelling from SchemaDef, so FnTCOGuid(true) returns
		/// "WorkProject.TCOGuid".
		/// </summary>
		public string FnTCOGuid (bool includeTableName = false) {
			var retVal = SchemaDef.FdTCOGuid;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// Returns "AccountGUID"; the default argument of false gives a bare name unless the caller
		/// asks for the qualified one.
		/// </summary>
		public string FnAccountGUID (bool includeTableName = false) {
			var retVal = SchemaDef.FdAccountGUID;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnAlternateProjectName(false) returns "Alternate_Project_Name", while the C# method name
		/// drops the underscores.
		/// </summary>
		public string FnAlternateProjectName (bool includeTableName = false) {
			var retVal = SchemaDef.FdAlternateProjectName;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnContactName (bool includeTableName = false) {
			var retVal = SchemaDef.FdContactName;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnContactPhone(true) returns "WorkProject.Contact_Phone".
		/// </summary>
		public string FnContactPhone (bool includeTableName = false) {
			var retVal = SchemaDef.FdContactPhone;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnNotes(true) returns "WorkProject.Notes".
		/// </summary>
		public string FnNotes (bool includeTableName = false) {
			var retVal = SchemaDef.FdNotes;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// The open and close date helpers return "Project_Open_Date" and "Project_Close_Date", or
		/// those names after "WorkProject." when qualified.
		/// </summary>
		public string FnProjectOpenDate (bool includeTableName = false) {
			var retVal = SchemaDef.FdProjectOpenDate;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnProjectCloseDate (bool includeTableName = false) {
			var retVal = SchemaDef.FdProjectCloseDate;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// The three package helpers share the "Package_" column prefix, so FnPackageType(true)
		/// returns "WorkProject.Package_Type".
		/// </summary>
		public string FnPackageName (bool includeTableName = false) {
			var retVal = SchemaDef.FdPackageName;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnPackageAction() returns "Package_Action".
		/// </summary>
		public string FnPackageAction (bool includeTableName = false) {
			var retVal = SchemaDef.FdPackageAction;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnPackageType (bool includeTableName = false) {
			var retVal = SchemaDef.FdPackageType;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnComponentName() returns "Component_Name".
		/// </summary>
		public string FnComponentName (bool includeTableName = false) {
			var retVal = SchemaDef.FdComponentName;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// This is the first of ten numbered helpers: FnGeneralOrderMiscellaneous1(true) returns
		/// "WorkProject.General_Order_Miscellaneous_1".
		/// </summary>
		public string FnGeneralOrderMiscellaneous1 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous1;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnGeneralOrderMiscellaneous2 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous2;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnGeneralOrderMiscellaneous3 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous3;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnGeneralOrderMiscellaneous4 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous4;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnGeneralOrderMiscellaneous5 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous5;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnGeneralOrderMiscellaneous6(true) returns "WorkProject.General_Order_Miscellaneous_6".
		/// </summary>
		public string FnGeneralOrderMiscellaneous6 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous6;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnGeneralOrderMiscellaneous7 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous7;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnGeneralOrderMiscellaneous8 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous8;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnGeneralOrderMiscellaneous9 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous9;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// The tenth helper returns "General_Order_Miscellaneous_10". Each numbered helper reads
		/// its own constant, so no index arithmetic is involved.
		/// </summary>
		public string FnGeneralOrderMiscellaneous10 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderMiscellaneous10;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// The date helpers follow the same numbering, so FnGeneralOrderDate1(true) returns
		/// "WorkProject.General_Order_Date_1".
		/// </summary>
		public string FnGeneralOrderDate1 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderDate1;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnGeneralOrderDate2 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderDate2;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnGeneralOrderDate3() returns "General_Order_Date_3".
		/// </summary>
		public string FnGeneralOrderDate3 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderDate3;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		public string FnGeneralOrderDate4 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderDate4;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}
		/// <summary>
		/// FnGeneralOrderDate5() returns "General_Order_Date_5" and is the last date helper,
		/// matching the five date constants in SchemaDef.
		/// </summary>
		public string FnGeneralOrderDate5 (bool includeTableName = false) {
			var retVal = SchemaDef.FdGeneralOrderDate5;
			if (includeTableName) {
				retVal = SchemaDef.TableOrViewName + "."+ retVal;
			}
			return retVal;
		}

		#endregion Field Name Functions

	}

}
