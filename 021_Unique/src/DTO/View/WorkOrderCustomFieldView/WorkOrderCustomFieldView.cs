/*
 * Maps the WorkOrderCustomFieldView database object's column names to C# identifiers in two forms.
 * SchemaDef holds each name as a compile-time constant. SchemaName returns the same names from
 * instance methods that can prefix them with the view name, giving qualified references such as
 * "WorkOrderCustomFieldView.Order_Number". Neither class keeps state, and neither reads from the
 * other, so each column string is written twice and a renamed column must be changed in both
 * places. The view name itself appears in SchemaDef.TableOrViewName, in
 * SchemaName.TableOrViewName() and in the prefix of every Fn method.
 */
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using System.ComponentModel; 

using Unique.Lib.NPoco;

namespace Unique.DTO.View.WorkOrderCustomFieldView
{
    /// <summary>
    /// Because these are const fields, the C# compiler copies their values into every caller at
    /// build time, so other assemblies see a changed string only after they are rebuilt. Each
    /// constant is named by dropping the underscores from the column name and adding an Fd prefix;
    /// for example Order_Number becomes FdOrderNumber.
    /// </summary>
    public class SchemaDef{
        /// <summary>
        /// Same text as the string returned by SchemaName.TableOrViewName() and used as the prefix
        /// in every Fn method below, so renaming the view has to touch all of them.
        /// </summary>
        public const string TableOrViewName = "WorkOrderCustomFieldView";
        public const string FdGUID = "GUID";
        public const string FdOrderNumber = "Order_Number";
        public const string FdAlternateOrderNumber = "Alternate_Order_Number";
        public const string FdCurrentStatus = "Current_Status";
        /// <summary>
        /// Column names without underscores, like this one, GUID and Description, keep their exact
        /// spelling after the Fd prefix.
        /// </summary>
        public const string FdIsTroubleTicket = "IsTroubleTicket";
        public const string FdOpenDate = "Open_Date";
        public const string FdCloseDate = "Close_Date";
        public const string FdDueDate = "Due_Date";
        public const string FdDescription = "Description";
        public const string FdCustomFieldName = "Custom_Field_Name";
        public const string FdCustomFieldValue = "Custom_Field_Value";
        /// <summary>
        /// Thirty numbered columns follow, Order_Trouble_Misc_1 through Order_Trouble_Misc_30. The
        /// number at the end of each constant name always equals the number in its column string,
        /// and SchemaName has a matching FnOrderTroubleMiscN for each one.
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
        /// Last of the numbered series. Adding a 31st column means adding a constant here and a
        /// matching method at the end of SchemaName.
        /// </summary>
        public const string FdOrderTroubleMisc30 = "Order_Trouble_Misc_30";
    }
	/// <summary>
	/// These are instance methods rather than constants, so callers need a SchemaName object. None
	/// of them reads or writes a field, so one instance can be shared and the calls can come in any
	/// order. Every Fn method follows one pattern: it starts from the bare column name and prepends
	/// the view name and a dot only when includeTableName is true.
	/// </summary>
	public class SchemaName{
		/// <summary>
		/// Returns the bare view name with no qualifier; unlike the column methods, it takes no
		/// flag.
		/// </summary>
		public string TableOrViewName() {
			return "WorkOrderCustomFieldView";
		}
		/// <summary>
		/// Worked example: FnGUID() and FnGUID(false) both return "GUID", while FnGUID(true)
		/// returns "WorkOrderCustomFieldView.GUID". Because the default is false, a call with no
		/// argument yields the unqualified name.
		/// </summary>
		public string FnGUID(bool includeTableName=false){
			var ls = "GUID";
			// The prefix is a string literal repeated in each method rather than a call to
			// TableOrViewName(), so the two must be kept equal by hand. No brackets or quoting are
			// added around either part of the result.
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderNumber(bool includeTableName=false){
			var ls = "Order_Number";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnAlternateOrderNumber(bool includeTableName=false){
			var ls = "Alternate_Order_Number";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnCurrentStatus(bool includeTableName=false){
			var ls = "Current_Status";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnIsTroubleTicket(bool includeTableName=false){
			var ls = "IsTroubleTicket";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOpenDate(bool includeTableName=false){
			var ls = "Open_Date";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnCloseDate(bool includeTableName=false){
			var ls = "Close_Date";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnDueDate(bool includeTableName=false){
			var ls = "Due_Date";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnDescription(bool includeTableName=false){
			var ls = "Description";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		/// <summary>
		/// The qualified form here is "WorkOrderCustomFieldView.Custom_Field_Name". The value
		/// column that follows has its own method, FnCustomFieldValue, and the two names are never
		/// combined.
		/// </summary>
		public string FnCustomFieldName(bool includeTableName=false){
			var ls = "Custom_Field_Name";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnCustomFieldValue(bool includeTableName=false){
			var ls = "Custom_Field_Value";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		/// <summary>
		/// FnOrderTroubleMisc1 through FnOrderTroubleMisc30 differ only in the numeric suffix of
		/// the returned name. For instance, FnOrderTroubleMisc12(true) gives
		/// "WorkOrderCustomFieldView.Order_Trouble_Misc_12".
		/// </summary>
		public string FnOrderTroubleMisc1(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_1";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc2(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_2";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc3(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_3";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc4(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_4";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc5(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_5";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc6(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_6";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc7(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_7";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc8(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_8";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc9(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_9";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc10(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_10";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc11(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_11";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc12(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_12";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc13(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_13";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc14(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_14";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc15(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_15";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc16(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_16";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc17(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_17";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc18(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_18";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc19(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_19";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc20(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_20";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc21(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_21";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc22(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_22";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc23(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_23";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc24(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_24";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc25(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_25";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc26(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_26";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc27(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_27";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc28(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_28";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		public string FnOrderTroubleMisc29(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_29";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
		/// <summary>
		/// Matches SchemaDef.FdOrderTroubleMisc30. Both lists end at the same number, so a caller
		/// can switch between the constant form and the method form for any column in the series.
		/// </summary>
		public string FnOrderTroubleMisc30(bool includeTableName=false){
			var ls = "Order_Trouble_Misc_30";
			if(includeTableName){ ls = "WorkOrderCustomFieldView."+ls; }
			return ls;
		}
	}
}
