/*
 * Gives the column names of the WorkOrderListViewWithCircuit view as strings, each one either bare
 * or qualified with the view name and a dot. Every method follows the same pattern: it starts from
 * a fixed column literal and, only when its includeTableName argument is true, prefixes
 * "WorkOrderListViewWithCircuit." before returning. The class has no fields, so no call depends on
 * an earlier one and any instance gives the same answers. The bare results equal the matching Fd
 * constants of SchemaDef, so text built from either class names the same columns.
 */
using Unique;

namespace Unique.DTO.View.WorkOrderListViewWithCircuit
{
	/// <summary>
	/// Holds no state at all, so a new instance and a reused one behave identically. Every member
	/// is an instance method, which means callers need an object even though nothing is stored on
	/// it.
	/// </summary>
	public class SchemaName
	{			
			
			/// <summary>
			/// Returns only the bare view name, with no trailing dot, while the Fn methods each
			/// carry their own copy of the prefix "WorkOrderListViewWithCircuit.". Renaming the
			/// view means editing this literal and every prefix below, or bare and qualified names
			/// will point at different objects.
			/// </summary>
			public string TableOrViewName()
			{
				// No brackets or quotes are added here or in any Fn method, so a consumer that
				// needs a quoted identifier has to add the quoting itself.
				return  "WorkOrderListViewWithCircuit";
			}

			/// <summary>
			/// Calling FnGUID() with no argument uses the default false and yields "GUID".
			/// FnGUID(true) yields "WorkOrderListViewWithCircuit.GUID". Every Fn method below
			/// resolves its result in exactly this way.
			/// </summary>
			public string FnGUID(bool includeTableName = false)
			{
				// Starts from the bare column literal. This is the whole result when no
				// qualification is asked for, so the common call allocates nothing new.
				string fieldName = "GUID";
				// Any true value qualifies the name and any false value leaves it bare. Because
				// the parameter is a plain bool, there is no null or third case to handle.
				if (includeTableName)
				{
					// Concatenation builds a new string on each qualified call. The prefix is 28
					// letters plus a dot, 29 characters, so "GUID" becomes a 33-character result.
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				// One exit serves both branches, so the bare and qualified forms can differ only
				// by the prefix and never in the column part.
				return fieldName;
			}

			/// <summary>
			/// Order_Number
			/// </summary>
			public string FnOrderNumber(bool includeTableName = false)
			{
				// The column text carries underscores between words, "Order_Number", even though
				// the method name drops them. Callers must take the string from this method rather
				// than derive it from the method name.
				string fieldName = "Order_Number";
				if (includeTableName)
				{
					// Qualified result: "WorkOrderListViewWithCircuit.Order_Number". Only the
					// leading prefix is added; the underscores inside the column name are kept as
					// they are.
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Alternate_Order_Number
			/// </summary>
			public string FnAlternateOrderNumber(bool includeTableName = false)
			{
				string fieldName = "Alternate_Order_Number";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Open_Date
			/// </summary>
			public string FnOpenDate(bool includeTableName = false)
			{
				// The date columns, Open_Date, Due_Date and Close_Date, are returned as text names
				// only. Nothing here knows or checks their data type.
				string fieldName = "Open_Date";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Due_Date
			/// </summary>
			public string FnDueDate(bool includeTableName = false)
			{
				// FnDueDate(false) gives "Due_Date" and FnDueDate(true) gives
				// "WorkOrderListViewWithCircuit.Due_Date". The flag never changes the column part.
				string fieldName = "Due_Date";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// "Circuit_Name" has no summary comment, unlike its neighbours, but it follows the
			/// same bare-or-qualified rule as every other method.
			/// </summary>
			public string FnCircuitName(bool includeTableName = false)
			{
				string fieldName = "Circuit_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Work_Order_Category
			/// </summary>
			public string FnWorkOrderCategory(bool includeTableName = false)
			{
				// Returns the category column name. Any filter or sort text built from it sees
				// exactly this spelling, including the underscores and the capital letter on each
				// word.
				string fieldName = "Work_Order_Category";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnCloseDate(bool includeTableName = false)
			{
				string fieldName = "Close_Date";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Total_Hours_Open and Total_Hours_Past_Due are two separate columns with separate
			/// methods. Picking the wrong one changes only which name is emitted, and no check here
			/// would notice.
			/// </summary>
			public string FnTotalHoursOpen(bool includeTableName = false)
			{
				string fieldName = "Total_Hours_Open";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Qualified form: "WorkOrderListViewWithCircuit.Total_Hours_Past_Due", 29 + 20 = 49
			/// characters.
			/// </summary>
			public string FnTotalHoursPastDue(bool includeTableName = false)
			{
				string fieldName = "Total_Hours_Past_Due";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Unlike Work_Flow_Name, this column is spelled "WorkFlowGUID" with no underscores.
			/// The view mixes both naming styles, so each literal must be copied exactly rather
			/// than rebuilt from a pattern.
			/// </summary>
			public string FnWorkFlowGUID(bool includeTableName = false)
			{
				string fieldName = "WorkFlowGUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnWorkCenterName(bool includeTableName = false)
			{
				string fieldName = "Work_Center_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Created_by_User_GUID
			/// </summary>
			public string FnCreatedbyUserGUID(bool includeTableName = false)
			{
				// The returned column keeps a lowercase "by": "Created_by_User_GUID". A
				// case-sensitive lookup that uses this name has to match that exact spelling.
				string fieldName = "Created_by_User_GUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnCurrentStatus(bool includeTableName = false)
			{
				string fieldName = "Current_Status";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// The GUID columns for site, switch, building, organization, subscriber, account and
			/// work center all use the underscore-free "&lt;Name&gt;GUID" form, as FnSiteGUID's
			/// "SiteGUID" shows.
			/// </summary>
			public string FnSiteGUID(bool includeTableName = false)
			{
				string fieldName = "SiteGUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnSwitchGUID(bool includeTableName = false)
			{
				string fieldName = "SwitchGUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnBuildingGUID(bool includeTableName = false)
			{
				string fieldName = "BuildingGUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnOrganizationGUID(bool includeTableName = false)
			{
				string fieldName = "OrganizationGUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// FnSubscriberGUID(true) returns "WorkOrderListViewWithCircuit.SubscriberGUID". The
			/// prefix is the same fixed literal used in every other method.
			/// </summary>
			public string FnSubscriberGUID(bool includeTableName = false)
			{
				string fieldName = "SubscriberGUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnAccountGUID(bool includeTableName = false)
			{
				string fieldName = "AccountGUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnContactName(bool includeTableName = false)
			{
				string fieldName = "Contact_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Returns "Contact_Phone" as a name only. No value is read here; this class supplies
			/// only identifiers.
			/// </summary>
			public string FnContactPhone(bool includeTableName = false)
			{
				string fieldName = "Contact_Phone";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// SentToUserGUID
			/// </summary>
			public string FnSentToUserGUID(bool includeTableName = false)
			{
				string fieldName = "SentToUserGUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnWorkCenterGUID(bool includeTableName = false)
			{
				string fieldName = "WorkCenterGUID";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// "IsTroubleTicket" keeps its leading "Is" and has no underscores, in contrast to the
			/// underscored descriptive columns around it.
			/// </summary>
			public string FnIsTroubleTicket(bool includeTableName = false)
			{
				string fieldName = "IsTroubleTicket";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// FnWorkFlowName returns "Work_Flow_Name", while FnWorkFlowGUID returns
			/// "WorkFlowGUID". The two related columns differ in spelling style, not just in
			/// suffix.
			/// </summary>
			public string FnWorkFlowName(bool includeTableName = false)
			{
				string fieldName = "Work_Flow_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnUserName(bool includeTableName = false)
			{
				string fieldName = "User_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// "Site" and "SiteGUID" are different columns. FnSite returns just "Site", which is
			/// the shortest name here, giving 29 + 4 = 33 characters when qualified.
			/// </summary>
			public string FnSite(bool includeTableName = false)
			{
				string fieldName = "Site";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnSwitchName(bool includeTableName = false)
			{
				string fieldName = "Switch_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnBuildingName(bool includeTableName = false)
			{
				string fieldName = "Building_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnOrganizationName(bool includeTableName = false)
			{
				string fieldName = "Organization_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Last and first name come from separate methods and separate columns. No combined
			/// name is built here.
			/// </summary>
			public string FnSubscriberLastName(bool includeTableName = false)
			{
				string fieldName = "Subscriber_Last_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnSubscriberFirstName(bool includeTableName = false)
			{
				string fieldName = "Subscriber_First_Name";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			public string FnAccountNumber(bool includeTableName = false)
			{
				string fieldName = "Account_Number";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc1
			/// </summary>
			public string FnOrderTroubleMisc1(bool includeTableName = false)
			{
				// The column inserts an underscore before the number, "Order_Trouble_Misc_1",
				// which the method name FnOrderTroubleMisc1 and its summary lack. The same rule
				// holds for all thirty Order_Trouble_Misc methods, numbered 1 to 30.
				string fieldName = "Order_Trouble_Misc_1";
				if (includeTableName)
				{
					// Qualified result: "WorkOrderListViewWithCircuit.Order_Trouble_Misc_1". The
					// number stays at the end, after the added prefix.
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc2
			/// </summary>
			public string FnOrderTroubleMisc2(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_2";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc3
			/// </summary>
			public string FnOrderTroubleMisc3(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_3";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc4
			/// </summary>
			public string FnOrderTroubleMisc4(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_4";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc5
			/// </summary>
			public string FnOrderTroubleMisc5(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_5";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc6
			/// </summary>
			public string FnOrderTroubleMisc6(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_6";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc7
			/// </summary>
			public string FnOrderTroubleMisc7(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_7";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc8
			/// </summary>
			public string FnOrderTroubleMisc8(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_8";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc9
			/// </summary>
			public string FnOrderTroubleMisc9(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_9";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc10
			/// </summary>
			public string FnOrderTroubleMisc10(bool includeTableName = false)
			{
				// The first two-digit member. FnOrderTroubleMisc10(true) gives
				// "WorkOrderListViewWithCircuit.Order_Trouble_Misc_10", so the suffix is the plain
				// decimal number without zero padding.
				string fieldName = "Order_Trouble_Misc_10";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc11
			/// </summary>
			public string FnOrderTroubleMisc11(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_11";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc12
			/// </summary>
			public string FnOrderTroubleMisc12(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_12";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc13
			/// </summary>
			public string FnOrderTroubleMisc13(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_13";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc14
			/// </summary>
			public string FnOrderTroubleMisc14(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_14";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc15
			/// </summary>
			public string FnOrderTroubleMisc15(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_15";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc16
			/// </summary>
			public string FnOrderTroubleMisc16(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_16";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc17
			/// </summary>
			public string FnOrderTroubleMisc17(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_17";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc18
			/// </summary>
			public string FnOrderTroubleMisc18(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_18";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc19
			/// </summary>
			public string FnOrderTroubleMisc19(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_19";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc20
			/// </summary>
			public string FnOrderTroubleMisc20(bool includeTableName = false)
			{
				// Order_Trouble_Misc_20 follows the same underscore-and-number spelling as the
				// rest of its run. Only the trailing digits change from one method to the next.
				string fieldName = "Order_Trouble_Misc_20";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc21
			/// </summary>
			public string FnOrderTroubleMisc21(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_21";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc22
			/// </summary>
			public string FnOrderTroubleMisc22(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_22";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc23
			/// </summary>
			public string FnOrderTroubleMisc23(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_23";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc24
			/// </summary>
			public string FnOrderTroubleMisc24(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_24";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc25
			/// </summary>
			public string FnOrderTroubleMisc25(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_25";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc26
			/// </summary>
			public string FnOrderTroubleMisc26(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_26";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc27
			/// </summary>
			public string FnOrderTroubleMisc27(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_27";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc28
			/// </summary>
			public string FnOrderTroubleMisc28(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_28";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc29
			/// </summary>
			public string FnOrderTroubleMisc29(bool includeTableName = false)
			{
				string fieldName = "Order_Trouble_Misc_29";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Order_Trouble_Misc30
			/// </summary>
			public string FnOrderTroubleMisc30(bool includeTableName = false)
			{
				// The highest Order_Trouble_Misc method is number 30. No method here produces a
				// 31st name, so callers cannot reach any higher numbered column through this
				// class.
				string fieldName = "Order_Trouble_Misc_30";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc1
			/// </summary>
			public string FnCircuitMisc1(bool includeTableName = false)
			{
				// A second numbered family, Circuit_Misc_1 through Circuit_Misc_20, uses the same
				// spelling rule: an underscore before the unpadded number, e.g. "Circuit_Misc_1".
				string fieldName = "Circuit_Misc_1";
				if (includeTableName)
				{
					// FnCircuitMisc1(true) returns "WorkOrderListViewWithCircuit.Circuit_Misc_1",
					// 29 + 14 = 43 characters.
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc2
			/// </summary>
			public string FnCircuitMisc2(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_2";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc3
			/// </summary>
			public string FnCircuitMisc3(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_3";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc4
			/// </summary>
			public string FnCircuitMisc4(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_4";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc5
			/// </summary>
			public string FnCircuitMisc5(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_5";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc6
			/// </summary>
			public string FnCircuitMisc6(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_6";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc7
			/// </summary>
			public string FnCircuitMisc7(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_7";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc8
			/// </summary>
			public string FnCircuitMisc8(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_8";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc9
			/// </summary>
			public string FnCircuitMisc9(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_9";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc10
			/// </summary>
			public string FnCircuitMisc10(bool includeTableName = false)
			{
				// FnCircuitMisc10(false) returns "Circuit_Misc_10". The two-digit suffix appears
				// without zero padding, as in the order family.
				string fieldName = "Circuit_Misc_10";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc11
			/// </summary>
			public string FnCircuitMisc11(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_11";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc12
			/// </summary>
			public string FnCircuitMisc12(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_12";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc13
			/// </summary>
			public string FnCircuitMisc13(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_13";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc14
			/// </summary>
			public string FnCircuitMisc14(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_14";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc15
			/// </summary>
			public string FnCircuitMisc15(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_15";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc16
			/// </summary>
			public string FnCircuitMisc16(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_16";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc17
			/// </summary>
			public string FnCircuitMisc17(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_17";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc18
			/// </summary>
			public string FnCircuitMisc18(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_18";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc19
			/// </summary>
			public string FnCircuitMisc19(bool includeTableName = false)
			{
				string fieldName = "Circuit_Misc_19";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				return fieldName;
			}

			/// <summary>
			/// Circuit_Misc20
			/// </summary>
			public string FnCircuitMisc20(bool includeTableName = false)
			{
				// The last Circuit_Misc column is number 20, ten fewer than the Order_Trouble_Misc
				// run, so the two numbered families do not line up one to one.
				string fieldName = "Circuit_Misc_20";
				if (includeTableName)
				{
					fieldName = "WorkOrderListViewWithCircuit." + fieldName;
				}

				// Like every method before it, this returns either the bare literal or the
				// prefixed copy and has no failure path.
				return fieldName;
			}
	}
}
