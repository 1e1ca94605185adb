/*
 * Supplies view and column names as strings so query text can be built without typing them by
 * hand. Each namespace covers one view. In it, SchemaName returns the view name and, for each
 * column, the column name, either bare or prefixed with the view name and a dot. In most
 * namespaces SchemaDef holds the same names as compile-time constants, and most DTOBasic classes
 * in the same namespaces use those constants in their mapping attributes. A column name therefore
 * appears in several places that must stay identical. The classes keep no state and need no
 * particular call order.
 */
namespace Unique.DTO.View.WorkCenterView {
	/// <summary>
	/// Holds no fields, so any instance gives the same answers and can be created wherever it is
	/// needed. Each method builds and returns a new string on every call.
	/// </summary>
	public class SchemaName {
		/// <summary>
		/// The returned text is the same literal every method below prepends when asked for a
		/// qualified name. Renaming the view means changing this and every prefix in the class
		/// together.
		/// </summary>
		public string TableOrViewName() {
			return "WorkCenterView";
		}
		/// <summary>
		/// Worked example: FnGUID() returns "GUID" and FnGUID(true) returns "WorkCenterView.GUID".
		/// The prefix is the bare view name plus a dot with no quoting or brackets, so the result
		/// is only valid where such plain identifiers are accepted.
		/// </summary>
		public string FnGUID(bool includeTableName = false) {
			var rtn = "GUID";
			// The parameter defaults to false, so callers get the unqualified name unless they ask
			// otherwise. A qualified name keeps a column unambiguous when more than one source in
			// a statement has a column of that name, as GUID does here and in
			// VendorMediaImportTemplateRowFilterList.
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnOrderGUID(bool includeTableName = false) {
			var rtn = "OrderGUID";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnWorkCenterName(bool includeTableName = false) {
			var rtn = "WorkCenterName";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnPositionInTimeFrame(bool includeTableName = false) {
			var rtn = "PositionInTimeFrame";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// The method name has no underscore but the returned column does: FnTimeFrame(true) gives
		/// "WorkCenterView.Time_Frame". The string follows the database column, not the method
		/// name, so do not derive one from the other.
		/// </summary>
		public string FnTimeFrame(bool includeTableName = false) {
			var rtn = "Time_Frame";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// Same naming gap as above: FnCurrentStatus() returns "Current_Status", which matches the
		/// DTOBasic property CurrentStatus only through its Column attribute.
		/// </summary>
		public string FnCurrentStatus(bool includeTableName = false) {
			var rtn = "Current_Status";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnIsOptional(bool includeTableName = false) {
			var rtn = "IsOptional";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnNotes(bool includeTableName = false) {
			var rtn = "Notes";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnSentToUserGUID(bool includeTableName = false) {
			var rtn = "SentToUserGUID";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnWorkCenterGUID(bool includeTableName = false) {
			var rtn = "WorkCenterGUID";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// User_Name, Last_Name, First_Name and User_Job_Title are the underscored columns in this
		/// group. Their methods drop the underscores, as the DTO property names do.
		/// </summary>
		public string FnUserName(bool includeTableName = false) {
			var rtn = "User_Name";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnLastName(bool includeTableName = false) {
			var rtn = "Last_Name";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnFirstName(bool includeTableName = false) {
			var rtn = "First_Name";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnUserJobTitle(bool includeTableName = false) {
			var rtn = "User_Job_Title";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		public string FnAttnMsg(bool includeTableName = false) {
			var rtn = "AttnMsg";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// Last column of this view. A column added to the view needs a method here and a matching
		/// property in the DTOBasic of this namespace to be reachable by name and mapped.
		/// </summary>
		public string FnIsRequiredInWorkFlow(bool includeTableName = false) {
			var rtn = "IsRequiredInWorkFlow";
			if (includeTableName) {
				rtn = "WorkCenterView." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKTerminalBuildingGUIDTerminalID {
	/// <summary>
	/// Const fields are fixed at compile time, which lets the DTOBasic in this namespace use them
	/// as attribute arguments. Other assemblies copy const values into their own build, so a change
	/// here takes effect there only after those assemblies are rebuilt.
	/// </summary>
	public class SchemaDef {
		/// <summary>
		/// Must equal the string returned by SchemaName.TableOrViewName() and the prefix used in
		/// its methods; the three copies are not linked by code.
		/// </summary>
		public const string TableOrViewName = "vw_UK_Terminal_BuildingGUID_Terminal_ID";
		public const string FdBuildingGUID = "BuildingGUID";
		public const string FdTerminalID = "Terminal_ID";
	}
	/// <summary>
	/// Offers the same names as SchemaDef in method form, adding the optional view prefix. The two
	/// classes should list the same columns.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_Terminal_BuildingGUID_Terminal_ID";
		}
		/// <summary>
		/// Worked example: FnBuildingGUID(true) returns
		/// "vw_UK_Terminal_BuildingGUID_Terminal_ID.BuildingGUID", and FnBuildingGUID() returns
		/// "BuildingGUID".
		/// </summary>
		public string FnBuildingGUID(bool includeTableName = false) {
			var rtn = "BuildingGUID";
			if (includeTableName) {
				rtn = "vw_UK_Terminal_BuildingGUID_Terminal_ID." + rtn;
			}
			return rtn;
		}
		public string FnTerminalID(bool includeTableName = false) {
			var rtn = "Terminal_ID";
			if (includeTableName) {
				rtn = "vw_UK_Terminal_BuildingGUID_Terminal_ID." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKSubscriberMainUserName {
	/// <summary>
	/// This view exposes one column, so SchemaDef has a single Fd constant next to the view name.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "vw_UK_SubscriberMain_User_Name";
		public const string FdUserName = "User_Name";
	}
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_SubscriberMain_User_Name";
		}
		/// <summary>
		/// With one column, qualification only matters when the name is combined with another
		/// source in the same statement.
		/// </summary>
		public string FnUserName(bool includeTableName = false) {
			var rtn = "User_Name";
			if (includeTableName) {
				rtn = "vw_UK_SubscriberMain_User_Name." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKSubscriberMainAltSubNumber {
	/// <summary>
	/// Single-column view; the Fd constant and the Fn method return the same "Alt_Sub_Number" text.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "vw_UK_SubscriberMain_Alt_Sub_Number";
		public const string FdAltSubNumber = "Alt_Sub_Number";
	}
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_SubscriberMain_Alt_Sub_Number";
		}
		public string FnAltSubNumber(bool includeTableName = false) {
			var rtn = "Alt_Sub_Number";
			if (includeTableName) {
				rtn = "vw_UK_SubscriberMain_Alt_Sub_Number." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKEquipmentServiceMainVendorGUIDVendorEquipmentName {
	/// <summary>
	/// Two-column view. The column text keeps its underscores while the constant and method names
	/// drop them.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name";
		public const string FdVendorGUID = "VendorGUID";
		public const string FdVendorEquipmentName = "Vendor_Equipment_Name";
	}
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name";
		}
		public string FnVendorGUID(bool includeTableName = false) {
			var rtn = "VendorGUID";
			if (includeTableName) {
				rtn = "vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name." + rtn;
			}
			return rtn;
		}
		public string FnVendorEquipmentName(bool includeTableName = false) {
			var rtn = "Vendor_Equipment_Name";
			if (includeTableName) {
				rtn = "vw_UK_EquipmentServiceMain_VendorGUID_Vendor_Equipment_Name." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKEquipmentServiceItemPropertyIdentifier {
	/// <summary>
	/// Single-column view following the same pattern as the ones above.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "vw_UK_EquipmentServiceItem_Property_Identifier";
		public const string FdPropertyIdentifier = "Property_Identifier";
	}
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_EquipmentServiceItem_Property_Identifier";
		}
		public string FnPropertyIdentifier(bool includeTableName = false) {
			var rtn = "Property_Identifier";
			if (includeTableName) {
				rtn = "vw_UK_EquipmentServiceItem_Property_Identifier." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKCrossConnectAssignmentGUID {
	/// <summary>
	/// Single-column view whose column name carries no underscore, so constant, method and column
	/// read alike.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "vw_UK_CrossConnect_AssignmentGUID";
		public const string FdAssignmentGUID = "AssignmentGUID";
	}
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_CrossConnect_AssignmentGUID";
		}
		public string FnAssignmentGUID(bool includeTableName = false) {
			var rtn = "AssignmentGUID";
			if (includeTableName) {
				rtn = "vw_UK_CrossConnect_AssignmentGUID." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKCnetoMlilemnlUDFaeUDRwNmelcubrPnNme {
	/// <summary>
	/// The view name is used as it stands. All five columns of this view are listed both as
	/// constants and as methods below.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme";
		public const string FdTerminalGUID = "TerminalGUID";
		public const string FdFrameGUID = "FrameGUID";
		public const string FdRowNumber = "Row_Number";
		public const string FdBlockNumber = "Block_Number";
		public const string FdPinNumber = "Pin_Number";
	}
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme";
		}
		public string FnTerminalGUID(bool includeTableName = false) {
			var rtn = "TerminalGUID";
			if (includeTableName) {
				rtn = "vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme." + rtn;
			}
			return rtn;
		}
		public string FnFrameGUID(bool includeTableName = false) {
			var rtn = "FrameGUID";
			if (includeTableName) {
				rtn = "vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// Returns "Row_Number", or "vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme.Row_Number" when
		/// qualified. The text is passed through unquoted, like every other name here.
		/// </summary>
		public string FnRowNumber(bool includeTableName = false) {
			var rtn = "Row_Number";
			if (includeTableName) {
				rtn = "vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme." + rtn;
			}
			return rtn;
		}
		public string FnBlockNumber(bool includeTableName = false) {
			var rtn = "Block_Number";
			if (includeTableName) {
				rtn = "vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme." + rtn;
			}
			return rtn;
		}
		public string FnPinNumber(bool includeTableName = false) {
			var rtn = "Pin_Number";
			if (includeTableName) {
				rtn = "vw_UK_CnetoMlilemnlUDFaeUDRwNmelcubrPnNme." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKBillingAccountFolderAssocBillingAccountGUID {
	/// <summary>
	/// Single-column view. Its column name is shared with the AccountStatusManagement view further
	/// down, so qualification separates the two when both appear in one statement.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "vw_UK_BillingAccountFolderAssoc_BillingAccountGUID";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
	}
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_BillingAccountFolderAssoc_BillingAccountGUID";
		}
		public string FnBillingAccountGUID(bool includeTableName = false) {
			var rtn = "BillingAccountGUID";
			if (includeTableName) {
				rtn = "vw_UK_BillingAccountFolderAssoc_BillingAccountGUID." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKBilledHistoryFolderAssocBilledHistoryGUID {
	/// <summary>
	/// Single-column view following the same pattern.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID";
		public const string FdBilledHistoryGUID = "BilledHistoryGUID";
	}
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID";
		}
		public string FnBilledHistoryGUID(bool includeTableName = false) {
			var rtn = "BilledHistoryGUID";
			if (includeTableName) {
				rtn = "vw_UK_BilledHistoryFolderAssoc_BilledHistoryGUID." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.vwUKAccountStatusManagementBillingAccountGUIDDateApplied {
	/// <summary>
	/// Two-column view. FdBillingAccountGUID carries the same text as the constant in the
	/// BillingAccountFolderAssoc view above.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied";
		public const string FdBillingAccountGUID = "BillingAccountGUID";
		public const string FdDateApplied = "Date_Applied";
	}
	public class SchemaName {
		public string TableOrViewName() {
			return "vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied";
		}
		public string FnBillingAccountGUID(bool includeTableName = false) {
			var rtn = "BillingAccountGUID";
			if (includeTableName) {
				rtn = "vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// Worked example: FnDateApplied(true) returns
		/// "vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied.Date_Applied".
		/// </summary>
		public string FnDateApplied(bool includeTableName = false) {
			var rtn = "Date_Applied";
			if (includeTableName) {
				rtn = "vw_UK_AccountStatusManagement_BillingAccountGUID_Date_Applied." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.VendorMediaImportTemplateRowFilterList {
	/// <summary>
	/// Eight columns. Search_Type, Value, End_Value, Exclude_Matches and Order_Of_Execution
	/// reappear with identical text in VendorMediaImportTemplateList below.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "VendorMediaImportTemplateRowFilterList";
		public const string FdVendorMediaImportTemplateGUID = "VendorMediaImportTemplateGUID";
		public const string FdGUID = "GUID";
		public const string FdVendorMediaImportTemplateColumnGUID = "VendorMediaImportTemplateColumnGUID";
		public const string FdSearchType = "Search_Type";
		public const string FdValue = "Value";
		public const string FdEndValue = "End_Value";
		public const string FdExcludeMatches = "Exclude_Matches";
		public const string FdOrderOfExecution = "Order_Of_Execution";
	}
	/// <summary>
	/// Method counterpart of the SchemaDef above. The eight Fn methods cover the same eight columns
	/// in the same order.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() {
			return "VendorMediaImportTemplateRowFilterList";
		}
		public string FnVendorMediaImportTemplateGUID(bool includeTableName = false) {
			var rtn = "VendorMediaImportTemplateGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateRowFilterList." + rtn;
			}
			return rtn;
		}
		public string FnGUID(bool includeTableName = false) {
			var rtn = "GUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateRowFilterList." + rtn;
			}
			return rtn;
		}
		public string FnVendorMediaImportTemplateColumnGUID(bool includeTableName = false) {
			var rtn = "VendorMediaImportTemplateColumnGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateRowFilterList." + rtn;
			}
			return rtn;
		}
		public string FnSearchType(bool includeTableName = false) {
			var rtn = "Search_Type";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateRowFilterList." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// "Value" is a generic name also returned by VendorMediaImportTemplateList.FnValue. Pass
		/// true when both views are in one statement so each column resolves to its own view.
		/// </summary>
		public string FnValue(bool includeTableName = false) {
			var rtn = "Value";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateRowFilterList." + rtn;
			}
			return rtn;
		}
		public string FnEndValue(bool includeTableName = false) {
			var rtn = "End_Value";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateRowFilterList." + rtn;
			}
			return rtn;
		}
		public string FnExcludeMatches(bool includeTableName = false) {
			var rtn = "Exclude_Matches";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateRowFilterList." + rtn;
			}
			return rtn;
		}
		public string FnOrderOfExecution(bool includeTableName = false) {
			var rtn = "Order_Of_Execution";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateRowFilterList." + rtn;
			}
			return rtn;
		}
	}
}
namespace Unique.DTO.View.VendorMediaImportTemplateList {
	/// <summary>
	/// Twenty-three column constants. The GUID, template column, billing and mask columns come
	/// first, then the row filter columns shared by name with the list above, then a group prefixed
	/// AltMap_.
	/// </summary>
	public class SchemaDef {
		public const string TableOrViewName = "VendorMediaImportTemplateList";
		public const string FdGUID = "GUID";
		/// <summary>
		/// The underscore falls between "Template" and "ColumnGUID", unlike the
		/// VendorMediaImportTemplateColumnGUID column of the row filter view, so the two cannot be
		/// swapped.
		/// </summary>
		public const string FdTemplateColumnGUID = "Template_ColumnGUID";
		public const string FdImportColumnIndex = "Import_Column_Index";
		public const string FdImportColumnName = "Import_Column_Name";
		public const string FdRelatedColumnName = "Related_Column_Name";
		public const string FdBillableCostTypeGUID = "BillableCostTypeGUID";
		public const string FdBillableCostGUID = "BillableCostGUID";
		public const string FdBillableItemGUID = "BillableItemGUID";
		public const string FdMask = "Mask";
		public const string FdAlternateName = "Alternate_Name";
		/// <summary>
		/// Column text is "Row_FilterGUID"; the constant name drops the underscore.
		/// </summary>
		public const string FdRowFilterGUID = "Row_FilterGUID";
		public const string FdSearchType = "Search_Type";
		public const string FdValue = "Value";
		public const string FdEndValue = "End_Value";
		public const string FdExcludeMatches = "Exclude_Matches";
		public const string FdOrderOfExecution = "Order_Of_Execution";
		/// <summary>
		/// The AltMap_ constants repeat the names of earlier columns with that prefix, for example
		/// AltMap_Mask next to Mask. Keep each pair distinct when editing.
		/// </summary>
		public const string FdAltMapTemplateColumnGUID = "AltMap_TemplateColumnGUID";
		public const string FdAltMapCAIRSRelatedColumnName = "AltMap_CAIRS_Related_Column_Name";
		public const string FdAltMapMask = "AltMap_Mask";
		public const string FdAltMapBillableCostTypeGUID = "AltMap_BillableCostTypeGUID";
		public const string FdAltMapBillableCostGUID = "AltMap_BillableCostGUID";
		public const string FdAltMapBillableItemGUID = "AltMap_BillableItemGUID";
		public const string FdAltMapColumnIndex = "AltMap_Column_Index";
	}
	/// <summary>
	/// Method counterpart of the SchemaDef above. Its twenty-three Fn methods match the constants
	/// one to one.
	/// </summary>
	public class SchemaName {
		public string TableOrViewName() {
			return "VendorMediaImportTemplateList";
		}
		public string FnGUID(bool includeTableName = false) {
			var rtn = "GUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// FnTemplateColumnGUID() returns "Template_ColumnGUID". The method name hides where the
		/// underscore sits, so check the column text before reusing it.
		/// </summary>
		public string FnTemplateColumnGUID(bool includeTableName = false) {
			var rtn = "Template_ColumnGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnImportColumnIndex(bool includeTableName = false) {
			var rtn = "Import_Column_Index";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnImportColumnName(bool includeTableName = false) {
			var rtn = "Import_Column_Name";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnRelatedColumnName(bool includeTableName = false) {
			var rtn = "Related_Column_Name";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnBillableCostTypeGUID(bool includeTableName = false) {
			var rtn = "BillableCostTypeGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnBillableCostGUID(bool includeTableName = false) {
			var rtn = "BillableCostGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnBillableItemGUID(bool includeTableName = false) {
			var rtn = "BillableItemGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnMask(bool includeTableName = false) {
			var rtn = "Mask";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnAlternateName(bool includeTableName = false) {
			var rtn = "Alternate_Name";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// Returns "Row_FilterGUID", or "VendorMediaImportTemplateList.Row_FilterGUID" when
		/// qualified.
		/// </summary>
		public string FnRowFilterGUID(bool includeTableName = false) {
			var rtn = "Row_FilterGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnSearchType(bool includeTableName = false) {
			var rtn = "Search_Type";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnValue(bool includeTableName = false) {
			var rtn = "Value";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnEndValue(bool includeTableName = false) {
			var rtn = "End_Value";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnExcludeMatches(bool includeTableName = false) {
			var rtn = "Exclude_Matches";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnOrderOfExecution(bool includeTableName = false) {
			var rtn = "Order_Of_Execution";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// First of the AltMap_ methods. Each returns its prefixed column, for example
		/// FnAltMapMask(true) gives "VendorMediaImportTemplateList.AltMap_Mask".
		/// </summary>
		public string FnAltMapTemplateColumnGUID(bool includeTableName = false) {
			var rtn = "AltMap_TemplateColumnGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnAltMapCAIRSRelatedColumnName(bool includeTableName = false) {
			var rtn = "AltMap_CAIRS_Related_Column_Name";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnAltMapMask(bool includeTableName = false) {
			var rtn = "AltMap_Mask";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnAltMapBillableCostTypeGUID(bool includeTableName = false) {
			var rtn = "AltMap_BillableCostTypeGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnAltMapBillableCostGUID(bool includeTableName = false) {
			var rtn = "AltMap_BillableCostGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		public string FnAltMapBillableItemGUID(bool includeTableName = false) {
			var rtn = "AltMap_BillableItemGUID";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
		/// <summary>
		/// Last column of the list view. A column added to the view needs both a constant in
		/// SchemaDef and a method here.
		/// </summary>
		public string FnAltMapColumnIndex(bool includeTableName = false) {
			var rtn = "AltMap_Column_Index";
			if (includeTableName) {
				rtn = "VendorMediaImportTemplateList." + rtn;
			}
			return rtn;
		}
	}
}
