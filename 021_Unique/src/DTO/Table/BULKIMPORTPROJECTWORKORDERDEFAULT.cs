/// <summary>
///   ***** DO NOT MODIFY THIS FILE *****
///   This file was based off a template, and should only be updated thru a CodeGen
/// </summary>
namespace Unique.DTO.Table
{
	namespace BulkImportProjectWorkOrderDefault
	{
		/// <summary>
		/// Holds every column of the table as a const string, so the names can be used in attribute
		/// arguments, switch labels and other constant contexts. Being const, each value is copied
		/// by the compiler into every calling assembly, which must be rebuilt to see a changed
		/// name. All names here are bare, with no table prefix.
		/// </summary>
		public class SchemaDef // without editor
		{
			/// <summary>
			/// Carries the tbl prefix, unlike BusinessHours. SchemaName builds its qualified column
			/// names from this same text.
			/// </summary>
			public const string TableOrViewName = "tblBulkImportProjectWorkOrderDefault";
			/// <summary>
			/// The bare key name "GUID" is also the key column text in BusinessHours, so an
			/// unqualified "GUID" is ambiguous in a SQL join and needs the qualified form from
			/// FnGUID(true).
			/// </summary>
			public const string FdGUID = "GUID";
			public const string FdBulkImportProjectGUID = "BulkImportProjectGUID";
			/// <summary>
			/// The database column keeps its underscores while the constant name drops them, so
			/// FdGeneralOrderNumber maps to "General_Order_Number". Columns ending in GUID have no
			/// underscore, so one spelling rule cannot produce both kinds of name.
			/// </summary>
			public const string FdGeneralOrderNumber = "General_Order_Number";
			public const string FdSiteGUID = "SiteGUID";
			public const string FdWorkFlowGUID = "WorkFlowGUID";
			public const string FdDescription = "Description";
			/// <summary>
			/// Open_Date, Close_Date and Due_Date follow the underscore style. Only their names are
			/// kept here, with no type or format information.
			/// </summary>
			public const string FdOpenDate = "Open_Date";
			public const string FdCloseDate = "Close_Date";
			public const string FdBuildingGUID = "BuildingGUID";
			public const string FdSwitchGUID = "SwitchGUID";
			public const string FdOrganizationGUID = "OrganizationGUID";
			public const string FdSubscriberGUID = "SubscriberGUID";
			public const string FdCustomerCodeGUID = "CustomerCodeGUID";
			public const string FdAccountGUID = "AccountGUID";
			public const string FdAlternateOrderNumber = "Alternate_Order_Number";
			public const string FdContactName = "Contact_Name";
			public const string FdContactPhone = "Contact_Phone";
			/// <summary>
			/// Spelled "TCOGuid" with a lower-case "uid", unlike the other GUID columns. C# == on
			/// strings is case-sensitive, so code that matches on this name should use the constant
			/// rather than retype it in the upper-case style.
			/// </summary>
			public const string FdTCOGuid = "TCOGuid";
			public const string FdDueDate = "Due_Date";
			public const string FdWorkOrderCategoryGUID = "WorkOrderCategoryGUID";
			/// <summary>
			/// The three note columns share the Note_ prefix and, like the misc columns, keep
			/// underscores between words.
			/// </summary>
			public const string FdNoteSubject = "Note_Subject";
			public const string FdNoteText = "Note_Text";
			public const string FdNoteCategory = "Note_Category";
			/// <summary>
			/// Starts a run of thirty numbered columns, 1 through 30. The suffix is the plain
			/// number, so an ordinal string sort puts "Order_Trouble_Misc_10" before
			/// "Order_Trouble_Misc_2", because '1' sorts before '2'.
			/// </summary>
			public const string FdOrderTroubleMisc1 = "Order_Trouble_Misc_1";
			public const string FdOrderTroubleMisc2 = "Order_Trouble_Misc_2";
			public const string FdOrderTroubleMisc3 = "Order_Trouble_Misc_3";
			public const string FdOrderTroubleMisc4 = "Order_Trouble_Misc_4";
			public const string FdOrderTroubleMisc5 = "Order_Trouble_Misc_5";
			public const string FdOrderTroubleMisc6 = "Order_Trouble_Misc_6";
			public const string FdOrderTroubleMisc7 = "Order_Trouble_Misc_7";
			public const string FdOrderTroubleMisc8 = "Order_Trouble_Misc_8";
			public const string FdOrderTroubleMisc9 = "Order_Trouble_Misc_9";
			public const string FdOrderTroubleMisc10 = "Order_Trouble_Misc_10";
			public const string FdOrderTroubleMisc11 = "Order_Trouble_Misc_11";
			public const string FdOrderTroubleMisc12 = "Order_Trouble_Misc_12";
			public const string FdOrderTroubleMisc13 = "Order_Trouble_Misc_13";
			public const string FdOrderTroubleMisc14 = "Order_Trouble_Misc_14";
			public const string FdOrderTroubleMisc15 = "Order_Trouble_Misc_15";
			public const string FdOrderTroubleMisc16 = "Order_Trouble_Misc_16";
			public const string FdOrderTroubleMisc17 = "Order_Trouble_Misc_17";
			public const string FdOrderTroubleMisc18 = "Order_Trouble_Misc_18";
			public const string FdOrderTroubleMisc19 = "Order_Trouble_Misc_19";
			public const string FdOrderTroubleMisc20 = "Order_Trouble_Misc_20";
			public const string FdOrderTroubleMisc21 = "Order_Trouble_Misc_21";
			public const string FdOrderTroubleMisc22 = "Order_Trouble_Misc_22";
			public const string FdOrderTroubleMisc23 = "Order_Trouble_Misc_23";
			public const string FdOrderTroubleMisc24 = "Order_Trouble_Misc_24";
			public const string FdOrderTroubleMisc25 = "Order_Trouble_Misc_25";
			public const string FdOrderTroubleMisc26 = "Order_Trouble_Misc_26";
			public const string FdOrderTroubleMisc27 = "Order_Trouble_Misc_27";
			public const string FdOrderTroubleMisc28 = "Order_Trouble_Misc_28";
			public const string FdOrderTroubleMisc29 = "Order_Trouble_Misc_29";
			/// <summary>
			/// Last of the numbered run, with no Misc_0 or Misc_31 constant, so any loop that
			/// builds these names from a counter has to stay within 1 to 30 to hit a real column.
			/// </summary>
			public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";
		}

		/// <summary>
		/// Returns the same names as SchemaDef, one method per column. Each method gives the bare
		/// column name by default, or the name prefixed with "tblBulkImportProjectWorkOrderDefault."
		/// when includeTableName is true. Renaming a column means changing the SchemaDef constant
		/// and the string here together.
		/// </summary>
		public class SchemaName 
		{ 
			/// <summary>
			/// Instance counterpart of SchemaDef.TableOrViewName. It returns its own literal rather
			/// than reading the constant, so the two are independent copies of the same text.
			/// </summary>
			public string TableOrViewName()
			{
				return "tblBulkImportProjectWorkOrderDefault";
			}
			
			/// <summary>
			/// FnGUID() gives "GUID" and FnGUID(true) gives
			/// "tblBulkImportProjectWorkOrderDefault.GUID". The prefix is the unaliased table name, so
			/// it does not fit a query that gives the table an alias.
			/// </summary>
			public string FnGUID(bool includeTableName = false)
			{
				// Starts from the bare column name. The local is reassigned only when the
				// qualified form is asked for.
				string fieldName = "GUID";
				// The flag is the only input. There is no alias or quoting option, so any brackets
				// or alias must be added by the caller.
				if (includeTableName)
				{
					// Plain concatenation with a dot and no identifier quoting. A new string is
					// built on each qualified call and nothing is cached.
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				// Both branches return a non-null string. SchemaName holds no state, so calls in
				// any order and on any instance give the same result.
				return fieldName;
			}

			/// <summary>
			/// FnBulkImportProjectGUID() gives "BulkImportProjectGUID", and with true it gives
			/// "tblBulkImportProjectWorkOrderDefault.BulkImportProjectGUID". Every Fn method below
			/// repeats this shape with its own literal.
			/// </summary>
			public string FnBulkImportProjectGUID(bool includeTableName = false)
			{
				string fieldName = "BulkImportProjectGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// The underscores are part of the column name, so this returns "General_Order_Number",
			/// not "GeneralOrderNumber". The qualified form is
			/// "tblBulkImportProjectWorkOrderDefault.General_Order_Number".
			/// </summary>
			public string FnGeneralOrderNumber(bool includeTableName = false)
			{
				string fieldName = "General_Order_Number";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnSiteGUID(bool includeTableName = false)
			{
				string fieldName = "SiteGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnWorkFlowGUID(bool includeTableName = false)
			{
				// The literal keeps the capital F in "WorkFlowGUID". A caller comparing names with
				// == must match that casing exactly.
				string fieldName = "WorkFlowGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnDescription(bool includeTableName = false)
			{
				string fieldName = "Description";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// FnOpenDate() gives "Open_Date", and FnOpenDate(true) gives
			/// "tblBulkImportProjectWorkOrderDefault.Open_Date". The underscore stays in both
			/// forms.
			/// </summary>
			public string FnOpenDate(bool includeTableName = false)
			{
				string fieldName = "Open_Date";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// Same pattern as FnOpenDate. With true it returns
			/// "tblBulkImportProjectWorkOrderDefault.Close_Date".
			/// </summary>
			public string FnCloseDate(bool includeTableName = false)
			{
				string fieldName = "Close_Date";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnBuildingGUID(bool includeTableName = false)
			{
				string fieldName = "BuildingGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnSwitchGUID(bool includeTableName = false)
			{
				string fieldName = "SwitchGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrganizationGUID(bool includeTableName = false)
			{
				string fieldName = "OrganizationGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnSubscriberGUID(bool includeTableName = false)
			{
				string fieldName = "SubscriberGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnCustomerCodeGUID(bool includeTableName = false)
			{
				string fieldName = "CustomerCodeGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnAccountGUID(bool includeTableName = false)
			{
				string fieldName = "AccountGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// Like General_Order_Number, it keeps its underscores, so FnAlternateOrderNumber()
			/// returns "Alternate_Order_Number".
			/// </summary>
			public string FnAlternateOrderNumber(bool includeTableName = false)
			{
				string fieldName = "Alternate_Order_Number";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// Returns "Contact_Name", or "tblBulkImportProjectWorkOrderDefault.Contact_Name" when
			/// qualified. FnContactPhone below does the same for "Contact_Phone".
			/// </summary>
			public string FnContactName(bool includeTableName = false)
			{
				string fieldName = "Contact_Name";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnContactPhone(bool includeTableName = false)
			{
				string fieldName = "Contact_Phone";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// Returns "TCOGuid" with its mixed case kept, and the qualified form is
			/// "tblBulkImportProjectWorkOrderDefault.TCOGuid". The method name keeps the same
			/// casing as the column.
			/// </summary>
			public string FnTCOGuid(bool includeTableName = false)
			{
				string fieldName = "TCOGuid";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// FnDueDate(true) gives "tblBulkImportProjectWorkOrderDefault.Due_Date". It is the
			/// third date column, after Open_Date and Close_Date.
			/// </summary>
			public string FnDueDate(bool includeTableName = false)
			{
				string fieldName = "Due_Date";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// Returns "WorkOrderCategoryGUID", a GUID-style name with no underscores, even though
			/// it sits beside the underscore-style note columns.
			/// </summary>
			public string FnWorkOrderCategoryGUID(bool includeTableName = false)
			{
				string fieldName = "WorkOrderCategoryGUID";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnNoteSubject(bool includeTableName = false)
			{
				string fieldName = "Note_Subject";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnNoteText(bool includeTableName = false)
			{
				string fieldName = "Note_Text";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// Last of the three note names. FnNoteCategory(true) gives
			/// "tblBulkImportProjectWorkOrderDefault.Note_Category".
			/// </summary>
			public string FnNoteCategory(bool includeTableName = false)
			{
				string fieldName = "Note_Category";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// The misc columns run from 1 to 30 without zero-padding. FnOrderTroubleMisc7(true)
			/// gives "tblBulkImportProjectWorkOrderDefault.Order_Trouble_Misc_7", and
			/// FnOrderTroubleMisc10() gives "Order_Trouble_Misc_10".
			/// </summary>
			public string FnOrderTroubleMisc1(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_1";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc2(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_2";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc3(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_3";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc4(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_4";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc5(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_5";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc6(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_6";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc7(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_7";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc8(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_8";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc9(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_9";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// This is the first two-digit misc name. FnOrderTroubleMisc10(true) returns
			/// "tblBulkImportProjectWorkOrderDefault.Order_Trouble_Misc_10", which is 58
			/// characters: 36 for the table name, 1 for the dot and 21 for the column.
			/// </summary>
			public string FnOrderTroubleMisc10(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_10";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc11(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_11";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc12(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_12";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc13(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_13";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc14(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_14";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc15(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_15";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc16(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_16";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc17(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_17";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc18(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_18";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc19(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_19";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc20(bool includeTableName = false)
			{
				// Returns "Order_Trouble_Misc_20". The digits in the method name and in the
				// literal always match across the whole run.
				string fieldName = "Order_Trouble_Misc_20";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc21(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_21";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc22(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_22";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc23(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_23";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc24(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_24";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc25(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_25";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc26(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_26";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc27(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_27";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc28(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_28";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			public string FnOrderTroubleMisc29(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_29";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				return fieldName;
			}

			/// <summary>
			/// Ends the numbered run. It returns "Order_Trouble_Misc_30", or
			/// "tblBulkImportProjectWorkOrderDefault.Order_Trouble_Misc_30" when includeTableName
			/// is true.
			/// </summary>
			public string FnOrderTroubleMisc30(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_30";
				if (includeTableName)
				{
					fieldName = "tblBulkImportProjectWorkOrderDefault." + fieldName;
				}
				// Like every other Fn method here, it returns the local, whether or not the table
				// prefix was added.
				return fieldName;
			}
		}
	}
}
