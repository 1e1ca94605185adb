using Unique.CoreBase.Root;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.WorkOrderMain
{
	/// <summary>
	/// Column-name constants for the WorkOrderMain table. The values must match the database
	/// spelling exactly, because they are used as raw text in queries. These are const fields, so
	/// their values are copied into every calling assembly when it compiles. A changed value only
	/// takes effect in callers that are recompiled.
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// SchemaName.TableOrViewName returns this value and uses it as the prefix for qualified
		/// names. Renaming it changes every qualified column name at once.
		/// </summary>
		public const string TableOrViewName = "Work_Order_Main";
		public const string FdGUID = "GUID";
		public const string FdOrderNumber = "Order_Number";
		public const string FdSiteGUID = "SiteGUID";
		public const string FdWorkFlowGUID = "WorkFlowGUID";
		public const string FdDescription = "Description";
		/// <summary>
		/// Several WorkOrderMain columns separate words with underscores, for example
		/// Created_By_User_GUID, Open_Date and Alternate_Order_Number. The WorkProject table uses
		/// CreatedByUserGUID for the same idea, so a constant from one table cannot stand in for
		/// the other.
		/// </summary>
		public const string FdCreatedByUserGUID = "Created_By_User_GUID";
		public const string FdOpenDate = "Open_Date";
		public const string FdCloseDate = "Close_Date";
		public const string FdSystemOpenDate = "System_Open_Date";
		public const string FdSystemCloseDate = "System_Close_Date";
		public const string FdCurrentStatus = "Current_Status";
		public const string FdCurrentTimeFrame = "Current_Time_Frame";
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
		/// Some columns here have no counterpart on WorkProject: IsTroubleTicket, WorkFlowGUID,
		/// Current_Status, Due_Date and the portal fields. Code moving data between the two records
		/// has to handle them separately.
		/// </summary>
		public const string FdIsTroubleTicket = "IsTroubleTicket";
		public const string FdTCOGuid = "TCOGuid";
		public const string FdDueDate = "Due_Date";
		public const string FdPortalRequest = "Portal_Request";
		public const string FdWorkOrderCategoryGUID = "WorkOrderCategoryGUID";
		/// <summary>
		/// The thirty numbered Order_Trouble_Misc columns each have their own constant and their
		/// own Fn method, and there is no lookup by number. A 31st column needs both a constant and
		/// a method.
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
		public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";
		/// <summary>
		/// Column names in this file run from "GUID" to this one. Each constant has exactly one
		/// matching Fn method in SchemaName.
		/// </summary>
		public const string FdPortalCreatedBySubscriberGUID = "Portal_Created_By_Subscriber_GUID";
	}
	/// <summary>
	/// Builds column names for WorkOrderMain. The class holds no state, so any instance gives the
	/// same results. Each Fn method reads its constant from SchemaDef and follows the same rule: a
	/// bare name by default, or a name prefixed with the table and a dot when includeTableName is
	/// true.
	/// </summary>
	public class SchemaName
	{
		/// <summary>
		/// This is an instance method, not a constant, so callers that take a schema object, such
		/// as a generic query helper, can ask it for the table name.
		/// </summary>
		public string TableOrViewName()
        {
			return SchemaDef.TableOrViewName;
        }
		
		/// <summary>
		/// FnGUID() returns "GUID", and FnGUID(true) returns "WorkOrderMain.GUID". The qualified
		/// form tells the two apart when a joined table also has a GUID column.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdGUID;

			// The prefix is built by plain concatenation, with no brackets or quotes added. The
			// result works as written only while the table and column names need no delimiting.
			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderNumber(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderNumber;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnSiteGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdSiteGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnWorkFlowGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdWorkFlowGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnDescription(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdDescription;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		/// <summary>
		/// With the table prefix this gives "WorkOrderMain.Created_By_User_GUID", with the
		/// underscores kept exactly as in SchemaDef.
		/// </summary>
		public string FnCreatedByUserGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdCreatedByUserGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOpenDate(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOpenDate;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnCloseDate(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdCloseDate;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnSystemOpenDate(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdSystemOpenDate;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnSystemCloseDate(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdSystemCloseDate;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnCurrentStatus(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdCurrentStatus;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnCurrentTimeFrame(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdCurrentTimeFrame;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		/// <summary>
		/// BuildingGUID, SwitchGUID, OrganizationGUID, SubscriberGUID and AccountGUID have the same
		/// spelling as the WorkProject columns. Unqualified, they are ambiguous in a join between
		/// the two tables, so pass true there.
		/// </summary>
		public string FnBuildingGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdBuildingGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnSwitchGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdSwitchGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrganizationGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrganizationGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnSubscriberGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdSubscriberGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnCustomerCodeGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdCustomerCodeGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnAccountGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdAccountGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnAlternateOrderNumber(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdAlternateOrderNumber;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnContactName(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdContactName;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnContactPhone(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdContactPhone;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnIsTroubleTicket(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdIsTroubleTicket;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnTCOGuid(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdTCOGuid;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnDueDate(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdDueDate;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnPortalRequest(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdPortalRequest;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnWorkOrderCategoryGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdWorkOrderCategoryGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		/// <summary>
		/// FnOrderTroubleMisc1(true) returns "WorkOrderMain.Order_Trouble_Misc_1". The same pattern
		/// runs through FnOrderTroubleMisc30.
		/// </summary>
		public string FnOrderTroubleMisc1(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc1;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc2(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc2;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc3(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc3;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc4(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc4;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc5(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc5;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc6(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc6;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc7(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc7;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc8(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc8;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc9(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc9;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc10(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc10;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc11(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc11;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc12(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc12;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc13(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc13;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc14(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc14;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc15(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc15;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc16(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc16;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc17(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc17;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc18(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc18;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc19(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc19;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc20(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc20;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc21(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc21;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc22(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc22;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc23(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc23;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc24(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc24;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc25(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc25;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc26(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc26;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc27(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc27;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc28(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc28;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc29(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc29;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		public string FnOrderTroubleMisc30(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdOrderTroubleMisc30;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}

		/// <summary>
		/// Adding a column means adding the constant to SchemaDef and a method here that follows
		/// the same pattern. Callers can only get a column name through one of these methods.
		/// </summary>
		public string FnPortalCreatedBySubscriberGUID(bool includeTableName = false)
		{
			string schemaName = SchemaDef.FdPortalCreatedBySubscriberGUID;

			if (includeTableName)
			{
				schemaName = TableOrViewName() + "." + schemaName;
			}

			return schemaName;
		}
	}
}
