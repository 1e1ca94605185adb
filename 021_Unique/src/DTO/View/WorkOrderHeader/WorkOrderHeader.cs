// Warning! This file is auto-generated from a code generator, local changes risk being overwritten
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkOrderHeader
{
 	/// <summary>

	/// Name: 'WorkOrderHeader'.

	/// Database Schema: [WorkOrderHeader]

	/// CREATE VIEW [dbo].[WorkOrderHeader] WITH SCHEMABINDING
	///
	/// AS
	///
	/// SELECT  [dbo].[WorkOrderHeader].[GUID] as GUID,
	/// 		[WorkFlowGUID] as WorkFlowGUID,
	///         [Order_Number] as Order_Number,
	///         [Alternate_Order_Number] as Alternate_Order_Number,
	///         [Due_Date] as Due_Date,
	/// 		[Description] as Description,
	///         [Portal_Request] as Portal_Request,
	///         [WorkOrderHeader].[accountGUID] as accountGUID,
	///         [WorkOrderHeader].[organizationGUID] as organizationGUID,
	///         [WorkOrderHeader].[SiteGUID] as SiteGUID,
	/// 		SubscriberGUID as SubscriberGUID,
	/// 		IsTroubleTicket as IsTroubleTicket,
	///         [dbo].[WorkOrderHeader].[Order_Trouble_Misc_1] as Order_Trouble_Misc_1, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_2] as Order_Trouble_Misc_2, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_3] as Order_Trouble_Misc_3, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_4] as Order_Trouble_Misc_4, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_5] as Order_Trouble_Misc_5, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_6] as Order_Trouble_Misc_6, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_7] as Order_Trouble_Misc_7, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_8] as Order_Trouble_Misc_8, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_9] as Order_Trouble_Misc_9, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_10] as Order_Trouble_Misc_10, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_11] as Order_Trouble_Misc_11, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_12] as Order_Trouble_Misc_12, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_13] as Order_Trouble_Misc_13, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_14] as Order_Trouble_Misc_14, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_15] as Order_Trouble_Misc_15, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_16] as Order_Trouble_Misc_16, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_17] as Order_Trouble_Misc_17, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_18] as Order_Trouble_Misc_18, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_19] as Order_Trouble_Misc_19, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_20] as Order_Trouble_Misc_20, 
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_21] as Order_Trouble_Misc_21,
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_22] as Order_Trouble_Misc_22,
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_23] as Order_Trouble_Misc_23,
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_24] as Order_Trouble_Misc_24,
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_25] as Order_Trouble_Misc_25,
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_26] as Order_Trouble_Misc_26,
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_27] as Order_Trouble_Misc_27,
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_28] as Order_Trouble_Misc_28,
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_29] as Order_Trouble_Misc_29,
	/// 		[dbo].[WorkOrderHeader].[Order_Trouble_Misc_30] as Order_Trouble_Misc_30 
	/// FROM [dbo].[WorkOrderHeader] 
	///
	/// WHERE [dbo].[WorkOrderHeader].[DeletedFlag] = 0

	/// GUID: ecd912a3-b332-4ed9-8543-d680b3ac7d8d

	/// Date of Creation: 7/24/2017 6:00:35 PM

	/// Description: This view contains the main Work Order properties

	/// Based-On: ('602cbd3d-89f0-4638-83e7-0ef1eac4a011')

	/// Template Type: DTO-Core

	/// Template Filename: DTO-Core.tt

	/// </summary>

	public class SchemaDef
	{

		/// <summary>
		/// The name is both the view and the table it reads from (dbo.WorkOrderHeader), so the bare
		/// text alone does not tell which one a query hits. Through the view, rows with DeletedFlag
		/// set are filtered out, and DeletedFlag itself is not one of the exposed columns. Because
		/// this is a const, its value is copied into every assembly that uses it at compile time,
		/// so changing it needs those assemblies rebuilt as well.
		/// </summary>
		public const string TableOrViewName = "WorkOrderHeader";

		/// <summary>
		/// Key column of the view. DTOBasic maps it to a non-nullable Guid and implements
		/// GUIDField, so every row read through this mapping is expected to carry a value here.
		/// </summary>
		public const string FdGUID = "GUID";

		/// <summary>
		/// Matches the view alias WorkFlowGUID. The DTO property is Guid?, so a row may come back
		/// with no workflow set.
		/// </summary>
		public const string FdWorkFlowGUID = "WorkFlowGUID";

		/// <summary>
		/// The view alias keeps the underscore, while the C# name drops it. Only the string value
		/// has to match the database; the constant name can differ.
		/// </summary>
		public const string FdOrderNumber = "Order_Number";

		/// <summary>
		/// Kept separate from Order_Number. Both map to String properties on DTOBasic, so neither
		/// is converted or parsed on read.
		/// </summary>
		public const string FdAlternateOrderNumber = "Alternate_Order_Number";

		/// <summary>
		/// Read into a DateTime? on DTOBasic, so a missing due date becomes null rather than a
		/// default date.
		/// </summary>
		public const string FdDueDate = "Due_Date";

		/// <summary>
		/// The bare name "Description" also appears in other views, such as
		/// WorkOrderDescriptionView. A query that joins more than one of them needs the qualified
		/// form from SchemaName.FnDescription(true).
		/// </summary>
		public const string FdDescription = "Description";

		/// <summary>
		/// Despite the name, DTOBasic maps this column to a plain string, not a bool. Compare it as
		/// text.
		/// </summary>
		public const string FdPortalRequest = "Portal_Request";

		/// <summary>
		/// The lower-case first letter follows the view alias exactly. The Fd prefix is added
		/// without changing case, which gives FdaccountGUID; the string value must keep matching
		/// the alias.
		/// </summary>
		public const string FdaccountGUID = "accountGUID";

		/// <summary>
		/// Same casing rule as accountGUID: the view alias is organizationGUID, so both the string
		/// and the constant name keep the lower-case start.
		/// </summary>
		public const string FdorganizationGUID = "organizationGUID";

		/// <summary>
		/// SiteGUID is one of only two key columns, with GUID, that DTOBasic maps to a non-nullable
		/// Guid. The others mapped to Guid are Guid?.
		/// </summary>
		public const string FdSiteGUID = "SiteGUID";

		/// <summary>
		/// Alias SubscriberGUID. The view selects it without a table prefix, and it is stored on
		/// DTOBasic as Guid?.
		/// </summary>
		public const string FdSubscriberGUID = "SubscriberGUID";

		/// <summary>
		/// DTOBasic reads this as Boolean?, so three states reach the C# side: true, false and
		/// null.
		/// </summary>
		public const string FdIsTroubleTicket = "IsTroubleTicket";

		/// <summary>
		/// The thirty Order_Trouble_Misc constants map one to one, by number, to view aliases. For
		/// example FdOrderTroubleMisc7 holds "Order_Trouble_Misc_7". Each maps to a string property
		/// on DTOBasic with the same digit.
		/// </summary>
		public const string FdOrderTroubleMisc1 = "Order_Trouble_Misc_1";

		/// <summary>
		/// Numbering has no gaps from 1 to 30. Code that builds these names in a loop from an index
		/// will line up with these constants only while that holds.
		/// </summary>
		public const string FdOrderTroubleMisc2 = "Order_Trouble_Misc_2";

		public const string FdOrderTroubleMisc3 = "Order_Trouble_Misc_3";

		public const string FdOrderTroubleMisc4 = "Order_Trouble_Misc_4";

		public const string FdOrderTroubleMisc5 = "Order_Trouble_Misc_5";

		/// <summary>
		/// Same pattern as the other misc columns: the digit in the constant name equals the digit
		/// in the column string.
		/// </summary>
		public const string FdOrderTroubleMisc6 = "Order_Trouble_Misc_6";

		public const string FdOrderTroubleMisc7 = "Order_Trouble_Misc_7";

		public const string FdOrderTroubleMisc8 = "Order_Trouble_Misc_8";

		public const string FdOrderTroubleMisc9 = "Order_Trouble_Misc_9";

		/// <summary>
		/// Tenth of the thirty misc columns. The blank line after it only splits the list into
		/// groups of ten and has no effect.
		/// </summary>
		public const string FdOrderTroubleMisc10 = "Order_Trouble_Misc_10";


		/// <summary>
		/// Second group of ten misc columns starts here. The pattern is unchanged:
		/// "Order_Trouble_Misc_" followed by the number.
		/// </summary>
		public const string FdOrderTroubleMisc11 = "Order_Trouble_Misc_11";

		public const string FdOrderTroubleMisc12 = "Order_Trouble_Misc_12";

		public const string FdOrderTroubleMisc13 = "Order_Trouble_Misc_13";

		public const string FdOrderTroubleMisc14 = "Order_Trouble_Misc_14";

		public const string FdOrderTroubleMisc15 = "Order_Trouble_Misc_15";

		/// <summary>
		/// The value must stay byte for byte equal to the view alias, because DTOBasic's Column
		/// attributes carry the same literal and both are matched against the view.
		/// </summary>
		public const string FdOrderTroubleMisc16 = "Order_Trouble_Misc_16";

		public const string FdOrderTroubleMisc17 = "Order_Trouble_Misc_17";

		public const string FdOrderTroubleMisc18 = "Order_Trouble_Misc_18";

		public const string FdOrderTroubleMisc19 = "Order_Trouble_Misc_19";

		/// <summary>
		/// End of the second group of ten. As before, the blank line only groups the list.
		/// </summary>
		public const string FdOrderTroubleMisc20 = "Order_Trouble_Misc_20";


		/// <summary>
		/// Third group of ten misc columns, 21 to 30, with the same name-to-column rule.
		/// </summary>
		public const string FdOrderTroubleMisc21 = "Order_Trouble_Misc_21";

		public const string FdOrderTroubleMisc22 = "Order_Trouble_Misc_22";

		public const string FdOrderTroubleMisc23 = "Order_Trouble_Misc_23";

		public const string FdOrderTroubleMisc24 = "Order_Trouble_Misc_24";

		/// <summary>
		/// Like every misc column, this is a text column passed through from the base table without
		/// any change in the view.
		/// </summary>
		public const string FdOrderTroubleMisc25 = "Order_Trouble_Misc_25";

		public const string FdOrderTroubleMisc26 = "Order_Trouble_Misc_26";

		public const string FdOrderTroubleMisc27 = "Order_Trouble_Misc_27";

		public const string FdOrderTroubleMisc28 = "Order_Trouble_Misc_28";

		public const string FdOrderTroubleMisc29 = "Order_Trouble_Misc_29";

		/// <summary>
		/// Last of the thirty misc columns, matching the view's final selected column. A new column
		/// needs a change to the view, a new constant here, a new method in SchemaName and a new
		/// property on DTOBasic, or the four will disagree.
		/// </summary>
		public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";

	} 

	/// <summary>
	/// Gives the same view and column names as SchemaDef, but through methods that can add a table
	/// prefix. The class has no fields, so any instance works the same and callers just create one.
	/// Its strings are literal copies rather than references to SchemaDef, so an edit to a name has
	/// to be made in both classes to keep them in step.
	/// </summary>
	public class SchemaName

	{

		/// <summary>
		/// Returns the same text as SchemaDef.TableOrViewName, but as an instance method, for
		/// callers that work through a SchemaName object.
		/// </summary>
		public string TableOrViewName()

		{

			return @"WorkOrderHeader";

		}

		/// <summary>
		/// Every Fn method follows this shape. With the default false it returns the bare column
		/// name; with true it returns the name prefixed by "WorkOrderHeader.". For example FnGUID()
		/// gives "GUID" and FnGUID(true) gives "WorkOrderHeader.GUID".
		/// </summary>
		public string FnGUID(bool includeTableName = false)

		{

			// Start with the bare name. The only branch below replaces it, so there are exactly
			// two possible results and none is ever null or empty.
			string str = @"GUID";

			if (includeTableName)

			{

				// The prefix is plain text with no brackets. It only resolves in SQL when the view
				// appears in the FROM clause under the name WorkOrderHeader; if a query gives it
				// an alias, the qualified form no longer matches.
				str = @"WorkOrderHeader.GUID";

			}

			// A single return covers both cases. The value is a fresh literal each time, so there
			// is nothing to cache or share between calls.
			return str;

		}

		/// <summary>
		/// Same two-way choice as FnGUID: FnWorkFlowGUID() gives "WorkFlowGUID" and
		/// FnWorkFlowGUID(true) gives "WorkOrderHeader.WorkFlowGUID".
		/// </summary>
		public string FnWorkFlowGUID(bool includeTableName = false)

		{

			string str = @"WorkFlowGUID";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.WorkFlowGUID";

			}

			return str;

		}

		public string FnOrderNumber(bool includeTableName = false)

		{

			// Bare column text, identical to SchemaDef.FdOrderNumber. If one changes, the other
			// has to change too.
			string str = @"Order_Number";

			if (includeTableName)

			{

				// The qualified form is useful when another joined source also has an Order_Number
				// column, as WorkOrderDescriptionView does, where a bare name would be ambiguous
				// in SQL.
				str = @"WorkOrderHeader.Order_Number";

			}

			return str;

		}

		public string FnAlternateOrderNumber(bool includeTableName = false)

		{

			string str = @"Alternate_Order_Number";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Alternate_Order_Number";

			}

			return str;

		}

		/// <summary>
		/// FnDueDate(true) returns "WorkOrderHeader.Due_Date". The underscore is kept because this
		/// is the database name, not the DTO property DueDate.
		/// </summary>
		public string FnDueDate(bool includeTableName = false)

		{

			string str = @"Due_Date";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Due_Date";

			}

			return str;

		}

		/// <summary>
		/// Description is a common column name, so in joined queries this method is usually called
		/// with true to avoid an ambiguous-column error from SQL Server.
		/// </summary>
		public string FnDescription(bool includeTableName = false)

		{

			string str = @"Description";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Description";

			}

			return str;

		}

		/// <summary>
		/// Returns the database spelling Portal_Request, not the DTOBasic property name
		/// PortalRequest. SQL text must use this form.
		/// </summary>
		public string FnPortalRequest(bool includeTableName = false)

		{

			string str = @"Portal_Request";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Portal_Request";

			}

			return str;

		}

		/// <summary>
		/// Keeps the lower-case start of the view alias. Case matters for the string comparison in
		/// C# even where the database treats names without regard to case.
		/// </summary>
		public string FnaccountGUID(bool includeTableName = false)

		{

			string str = @"accountGUID";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.accountGUID";

			}

			return str;

		}

		/// <summary>
		/// Same lower-case rule as FnaccountGUID: the qualified result is
		/// "WorkOrderHeader.organizationGUID".
		/// </summary>
		public string FnorganizationGUID(bool includeTableName = false)

		{

			string str = @"organizationGUID";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.organizationGUID";

			}

			return str;

		}

		/// <summary>
		/// SiteGUID also exists in WorkOrderDescriptionView. When the two are joined, call this
		/// with true so the column is taken from this view.
		/// </summary>
		public string FnSiteGUID(bool includeTableName = false)

		{

			string str = @"SiteGUID";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.SiteGUID";

			}

			return str;

		}

		public string FnSubscriberGUID(bool includeTableName = false)

		{

			string str = @"SubscriberGUID";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.SubscriberGUID";

			}

			return str;

		}

		/// <summary>
		/// Returns the column name only. How the stored value is compared, for example as a bit, is
		/// left to the caller building the SQL.
		/// </summary>
		public string FnIsTroubleTicket(bool includeTableName = false)

		{

			string str = @"IsTroubleTicket";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.IsTroubleTicket";

			}

			return str;

		}

		/// <summary>
		/// The thirty misc methods that follow differ only in their number.
		/// FnOrderTroubleMisc1(true) gives "WorkOrderHeader.Order_Trouble_Misc_1", and the same
		/// holds for 2 through 30.
		/// </summary>
		public string FnOrderTroubleMisc1(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_1";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_1";

			}

			return str;

		}

		public string FnOrderTroubleMisc2(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_2";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_2";

			}

			return str;

		}

		/// <summary>
		/// Like its neighbours, it holds no state and always gives the same string for the same
		/// flag, so calls can be made in any order.
		/// </summary>
		public string FnOrderTroubleMisc3(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_3";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_3";

			}

			return str;

		}

		public string FnOrderTroubleMisc4(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_4";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_4";

			}

			return str;

		}

		public string FnOrderTroubleMisc5(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_5";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_5";

			}

			return str;

		}

		public string FnOrderTroubleMisc6(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_6";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_6";

			}

			return str;

		}

		public string FnOrderTroubleMisc7(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_7";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_7";

			}

			return str;

		}

		public string FnOrderTroubleMisc8(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_8";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_8";

			}

			return str;

		}

		public string FnOrderTroubleMisc9(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_9";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_9";

			}

			return str;

		}

		/// <summary>
		/// Closes the first group of ten misc methods. The blank lines after it only group the
		/// list.
		/// </summary>
		public string FnOrderTroubleMisc10(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_10";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_10";

			}

			return str;

		}




		/// <summary>
		/// Starts the second group of ten misc methods, 11 to 20, with the same two-way result.
		/// </summary>
		public string FnOrderTroubleMisc11(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_11";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_11";

			}

			return str;

		}

		public string FnOrderTroubleMisc12(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_12";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_12";

			}

			return str;

		}

		public string FnOrderTroubleMisc13(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_13";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_13";

			}

			return str;

		}

		public string FnOrderTroubleMisc14(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_14";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_14";

			}

			return str;

		}

		public string FnOrderTroubleMisc15(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_15";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_15";

			}

			return str;

		}

		public string FnOrderTroubleMisc16(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_16";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_16";

			}

			return str;

		}

		public string FnOrderTroubleMisc17(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_17";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_17";

			}

			return str;

		}

		public string FnOrderTroubleMisc18(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_18";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_18";

			}

			return str;

		}

		public string FnOrderTroubleMisc19(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_19";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_19";

			}

			return str;

		}

		/// <summary>
		/// Closes the second group. The literals here still match SchemaDef.FdOrderTroubleMisc20.
		/// </summary>
		public string FnOrderTroubleMisc20(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_20";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_20";

			}

			return str;

		}




		/// <summary>
		/// Starts the third group of misc methods, 21 to 30, unchanged in form.
		/// </summary>
		public string FnOrderTroubleMisc21(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_21";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_21";

			}

			return str;

		}

		public string FnOrderTroubleMisc22(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_22";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_22";

			}

			return str;

		}

		public string FnOrderTroubleMisc23(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_23";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_23";

			}

			return str;

		}

		public string FnOrderTroubleMisc24(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_24";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_24";

			}

			return str;

		}

		public string FnOrderTroubleMisc25(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_25";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_25";

			}

			return str;

		}

		/// <summary>
		/// Returns "Order_Trouble_Misc_26", or "WorkOrderHeader.Order_Trouble_Misc_26" when asked
		/// for the qualified name.
		/// </summary>
		public string FnOrderTroubleMisc26(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_26";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_26";

			}

			return str;

		}

		public string FnOrderTroubleMisc27(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_27";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_27";

			}

			return str;

		}

		public string FnOrderTroubleMisc28(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_28";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_28";

			}

			return str;

		}

		public string FnOrderTroubleMisc29(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_29";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_29";

			}

			return str;

		}

		/// <summary>
		/// Last misc method, matching the last column the view selects. A 31st column would need
		/// its own method added here by hand.
		/// </summary>
		public string FnOrderTroubleMisc30(bool includeTableName = false)

		{

			string str = @"Order_Trouble_Misc_30";

			if (includeTableName)

			{

				str = @"WorkOrderHeader.Order_Trouble_Misc_30";

			}

			// Returns whichever of the two literals was chosen. There is no validation step, since
			// the input is only a bool.
			return str;

		}

	}

	

	/// <summary>

	/// DTO class mapped to view [WorkOrderHeader]

	/// </summary>

    [Serializable]

	[TableOrViewAttribute("WorkOrderHeader")]

    [TableName("WorkOrderHeader")]

    [ExplicitColumns]

    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase,  Unique.CoreBase.DTO.GUIDField 

	{ 

        /// <summary>

        /// Schema Name: [GUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("GUID")]

        [Unique.Lib.NPoco.Column("GUID")]

        public Guid GUID { get; set; }

        /// <summary>

        /// Schema Name: [WorkFlowGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("WorkFlowGUID")]

        [Unique.Lib.NPoco.Column("WorkFlowGUID")]

        public Guid? WorkFlowGUID { get; set; }

        /// <summary>

        /// Schema Name: [Order_Number]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Number")]

        [Unique.Lib.NPoco.Column("Order_Number")]

        public String OrderNumber { get; set; }

        /// <summary>

        /// Schema Name: [Alternate_Order_Number]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Alternate_Order_Number")]

        [Unique.Lib.NPoco.Column("Alternate_Order_Number")]

        public String AlternateOrderNumber { get; set; }

        /// <summary>

        /// Schema Name: [Due_Date]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Due_Date")]

        [Unique.Lib.NPoco.Column("Due_Date")]

        public DateTime? DueDate { get; set; }

        /// <summary>

        /// Schema Name: [Description]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Description")]

        [Unique.Lib.NPoco.Column("Description")]

        public string Description { get; set; }

        /// <summary>

        /// Schema Name: [Portal_Request]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Portal_Request")]

        [Unique.Lib.NPoco.Column("Portal_Request")]

        public string PortalRequest { get; set; }

        /// <summary>

        /// Schema Name: [accountGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("accountGUID")]

        [Unique.Lib.NPoco.Column("accountGUID")]

        public Guid? accountGUID { get; set; }

        /// <summary>

        /// Schema Name: [organizationGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("organizationGUID")]

        [Unique.Lib.NPoco.Column("organizationGUID")]

        public Guid? organizationGUID { get; set; }

        /// <summary>

        /// Schema Name: [SiteGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]

        [Unique.Lib.NPoco.Column("SiteGUID")]

        public Guid SiteGUID { get; set; }

        /// <summary>

        /// Schema Name: [SubscriberGUID]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("SubscriberGUID")]

        [Unique.Lib.NPoco.Column("SubscriberGUID")]

        public Guid? SubscriberGUID { get; set; }

        /// <summary>

        /// Schema Name: [IsTroubleTicket]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("IsTroubleTicket")]

        [Unique.Lib.NPoco.Column("IsTroubleTicket")]

        public Boolean? IsTroubleTicket { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_1]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_1")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_1")]

        public string OrderTroubleMisc1 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_2]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_2")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_2")]

        public string OrderTroubleMisc2 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_3]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_3")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_3")]

        public string OrderTroubleMisc3 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_4]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_4")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_4")]

        public string OrderTroubleMisc4 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_5]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_5")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_5")]

        public string OrderTroubleMisc5 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_6]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_6")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_6")]

        public string OrderTroubleMisc6 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_7]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_7")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_7")]

        public string OrderTroubleMisc7 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_8]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_8")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_8")]

        public string OrderTroubleMisc8 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_9]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_9")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_9")]

        public string OrderTroubleMisc9 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_10]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_10")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_10")]

        public string OrderTroubleMisc10 { get; set; }


        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_11]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_11")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_11")]

        public string OrderTroubleMisc11 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_12]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_12")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_12")]

        public string OrderTroubleMisc12 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_13]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_13")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_13")]

        public string OrderTroubleMisc13 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_14]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_14")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_14")]

        public string OrderTroubleMisc14 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_15]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_15")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_15")]

        public string OrderTroubleMisc15 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_16]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_16")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_16")]

        public string OrderTroubleMisc16 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_17]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_17")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_17")]

        public string OrderTroubleMisc17 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_18]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_18")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_18")]

        public string OrderTroubleMisc18 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_19]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_19")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_19")]

        public string OrderTroubleMisc19 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_20]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_20")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_20")]

        public string OrderTroubleMisc20 { get; set; }



        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_21]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_21")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_21")]

        public string OrderTroubleMisc21 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_22]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_22")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_22")]

        public string OrderTroubleMisc22 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_23]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_23")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_23")]

        public string OrderTroubleMisc23 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_24]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_24")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_24")]

        public string OrderTroubleMisc24 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_25]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_25")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_25")]

        public string OrderTroubleMisc25 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_26]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_26")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_26")]

        public string OrderTroubleMisc26 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_27]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_27")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_27")]

        public string OrderTroubleMisc27 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_28]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_28")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_28")]

        public string OrderTroubleMisc28 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_29]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_29")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_29")]

        public string OrderTroubleMisc29 { get; set; }

        /// <summary>

        /// Schema Name: [Order_Trouble_Misc_30]

        /// </summary>

        [Unique.Utilities.DTO.Reflection.Column("Order_Trouble_Misc_30")]

        [Unique.Lib.NPoco.Column("Order_Trouble_Misc_30")]

        public string OrderTroubleMisc30 { get; set; }

        /// <summary>

        /// Make a copy of the DTO

        /// </summary>

        /// <returns>An alias to the copy object</returns>

        public DTOBasic Copy()

	    {

		    // MemberwiseClone makes a shallow copy. That is enough here because every property is
		    // a value type (Guid, Guid?, DateTime?, Boolean?) or an immutable string, so setting a
		    // property on the copy never changes the original.
		    return (DTOBasic)this.MemberwiseClone();

	    }

	}

	/// <summary>
	/// Adds no members. All query behaviour comes from CommonQuery&lt;DTOBasic&gt;, bound to this
	/// file's DTOBasic, so the mapping comes from that class's TableName and Column attributes.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>

	{

	}

}
