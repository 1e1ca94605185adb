/*
 * Supplies the CircuitByActiveAccount view name and one method per column that returns that
 * column's name. The name is bare by default, or prefixed with "CircuitByActiveAccount." when
 * includeTableName is true. After the Fn prefix, the methods carry the same names and come in the
 * same order as the properties of DTOBasic, and each returns the string in that property's Column
 * attributes. The class holds no state, so every instance returns the same values, and calls can
 * come in any order.
 */
using GUNL=Unique.DTO.View.CircuitByActiveAccount;

namespace Unique.DTO.View.CircuitByActiveAccount{
	public class SchemaName{
		/// <summary>
		/// Returns the same literal as DTOBasic's TableOrView and NPoco.TableName attributes. The
		/// Fn methods below repeat it as their own prefix literal instead of calling this method,
		/// so renaming the view means changing each of them.
		/// </summary>
		public string TableOrViewName(){
			return "CircuitByActiveAccount";
		}	 		

		/// <summary>
		/// Example: FnGUID() gives "GUID" and FnGUID(true) gives "CircuitByActiveAccount.GUID"; the
		/// column backs DTOBasic.GUID, a non-nullable Guid.
		/// </summary>
		public string FnGUID(bool includeTableName=false){
			string colName="GUID";
			// The prefix is the bare view name with no brackets, quotes or alias, so a query that
			// aliases the view needs the unqualified form plus its own alias.
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitName(bool includeTableName=false){
			string colName="Circuit_Name";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// This is the circuit type text column; its identifier column is named by
		/// FnCircuitTypeGUID.
		/// </summary>
		public string FnCircuitType(bool includeTableName=false){
			string colName="Circuit_Type";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Site is the text column; its identifier is FnSiteGUID, which backs a non-nullable Guid
		/// in DTOBasic.
		/// </summary>
		public string FnSite(bool includeTableName=false){
			string colName="Site";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Method names drop the underscores but keep the lowercase "for", so
		/// Account_Number_for_One_Time_Charges becomes FnAccountNumberforOneTimeCharges.
		/// </summary>
		public string FnAccountNumberforOneTimeCharges(bool includeTableName=false){
			string colName="Account_Number_for_One_Time_Charges";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnOrganizationforOneTimeCharges(bool includeTableName=false){
			string colName="Organization_for_One_Time_Charges";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// This column maps to Nullable&lt;DateTime&gt; in DTOBasic, so a filter built on this name
		/// has to allow for rows where it is null.
		/// </summary>
		public string FnBillingStartDateforOneTimeCharges(bool includeTableName=false){
			string colName="Billing_Start_Date_for_One_Time_Charges";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// This column pairs with FnBillingStartDateforOneTimeCharges; both are nullable, so either
		/// one may be missing without the other.
		/// </summary>
		public string FnBillingEndDateforOneTimeCharges(bool includeTableName=false){
			string colName="Billing_End_Date_for_One_Time_Charges";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// The recurring charge methods mirror the one-time charge methods in the same order:
		/// account number, organization, start date, end date.
		/// </summary>
		public string FnAccountNumberforRecurringCharges(bool includeTableName=false){
			string colName="Account_Number_for_Recurring_Charges";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnOrganizationforRecurringCharges(bool includeTableName=false){
			string colName="Organization_for_Recurring_Charges";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// This maps to Nullable&lt;DateTime&gt;, like its one-time charge counterpart.
		/// </summary>
		public string FnBillingStartDateforRecurringCharges(bool includeTableName=false){
			string colName="Billing_Start_Date_for_Recurring_Charges";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnBillingEndDateforRecurringCharges(bool includeTableName=false){
			string colName="Billing_End_Date_for_Recurring_Charges";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// CircuitTypeGUID and SiteGUID back non-nullable Guid properties in DTOBasic, while
		/// OrganizationGUID, SubscriberGUID and TCOGuid back nullable ones.
		/// </summary>
		public string FnCircuitTypeGUID(bool includeTableName=false){
			string colName="CircuitTypeGUID";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnSiteGUID(bool includeTableName=false){
			string colName="SiteGUID";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// OrganizationGUID maps to Nullable&lt;Guid&gt;, so joins or filters on it must allow for
		/// rows where it is null.
		/// </summary>
		public string FnOrganizationGUID(bool includeTableName=false){
			string colName="OrganizationGUID";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnSubscriberGUID(bool includeTableName=false){
			string colName="SubscriberGUID";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// The name keeps the mixed-case "Guid" spelling of the view column; no upper-case variant
		/// is declared here, so callers must match this casing.
		/// </summary>
		public string FnTCOGuid(bool includeTableName=false){
			string colName="TCOGuid";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Circuit_Description and Trouble_Restoration_Priority map to string properties, so their
		/// values come back as text or null.
		/// </summary>
		public string FnCircuitDescription(bool includeTableName=false){
			string colName="Circuit_Description";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Default_Needed_Paths maps to an Int16 property, so its values lie between -32768 and
		/// 32767.
		/// </summary>
		public string FnDefaultNeededPaths(bool includeTableName=false){
			string colName="Default_Needed_Paths";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnTroubleRestorationPriority(bool includeTableName=false){
			string colName="Trouble_Restoration_Priority";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Bandwidth maps to a string, not a number, so DTOBasic holds it as text and any numeric
		/// use needs parsing.
		/// </summary>
		public string FnBandwidth(bool includeTableName=false){
			string colName="Bandwidth";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Circuit_Misc_1 through Circuit_Misc_40 all map to string properties, and the method
		/// number equals the column suffix: for example, FnCircuitMisc7 gives "Circuit_Misc_7".
		/// </summary>
		public string FnCircuitMisc1(bool includeTableName=false){
			string colName="Circuit_Misc_1";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc2(bool includeTableName=false){
			string colName="Circuit_Misc_2";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc3(bool includeTableName=false){
			string colName="Circuit_Misc_3";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc4(bool includeTableName=false){
			string colName="Circuit_Misc_4";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc5(bool includeTableName=false){
			string colName="Circuit_Misc_5";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc6(bool includeTableName=false){
			string colName="Circuit_Misc_6";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc7(bool includeTableName=false){
			string colName="Circuit_Misc_7";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc8(bool includeTableName=false){
			string colName="Circuit_Misc_8";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc9(bool includeTableName=false){
			string colName="Circuit_Misc_9";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Example: FnCircuitMisc10(true) gives "CircuitByActiveAccount.Circuit_Misc_10".
		/// </summary>
		public string FnCircuitMisc10(bool includeTableName=false){
			string colName="Circuit_Misc_10";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Official sits between the tenth and eleventh misc columns, in the same position as in
		/// DTOBasic, and maps to a bool property, so each row holds true or false.
		/// </summary>
		public string FnOfficial(bool includeTableName=false){
			string colName="Official";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// The misc numbering resumes at 11 after FnOfficial, so look methods up by name, not by
		/// position.
		/// </summary>
		public string FnCircuitMisc11(bool includeTableName=false){
			string colName="Circuit_Misc_11";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc12(bool includeTableName=false){
			string colName="Circuit_Misc_12";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc13(bool includeTableName=false){
			string colName="Circuit_Misc_13";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc14(bool includeTableName=false){
			string colName="Circuit_Misc_14";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc15(bool includeTableName=false){
			string colName="Circuit_Misc_15";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc16(bool includeTableName=false){
			string colName="Circuit_Misc_16";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc17(bool includeTableName=false){
			string colName="Circuit_Misc_17";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc18(bool includeTableName=false){
			string colName="Circuit_Misc_18";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc19(bool includeTableName=false){
			string colName="Circuit_Misc_19";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc20(bool includeTableName=false){
			string colName="Circuit_Misc_20";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Notes breaks the misc sequence between 20 and 21, matching DTOBasic's property order,
		/// and maps to a string.
		/// </summary>
		public string FnNotes(bool includeTableName=false){
			string colName="Notes";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Misc columns 21 to 40 follow, each built the same way with only the suffix changing.
		/// </summary>
		public string FnCircuitMisc21(bool includeTableName=false){
			string colName="Circuit_Misc_21";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc22(bool includeTableName=false){
			string colName="Circuit_Misc_22";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc23(bool includeTableName=false){
			string colName="Circuit_Misc_23";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc24(bool includeTableName=false){
			string colName="Circuit_Misc_24";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc25(bool includeTableName=false){
			string colName="Circuit_Misc_25";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc26(bool includeTableName=false){
			string colName="Circuit_Misc_26";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc27(bool includeTableName=false){
			string colName="Circuit_Misc_27";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc28(bool includeTableName=false){
			string colName="Circuit_Misc_28";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc29(bool includeTableName=false){
			string colName="Circuit_Misc_29";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// Example: FnCircuitMisc30() returns "Circuit_Misc_30" unchanged, because includeTableName
		/// defaults to false.
		/// </summary>
		public string FnCircuitMisc30(bool includeTableName=false){
			string colName="Circuit_Misc_30";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc31(bool includeTableName=false){
			string colName="Circuit_Misc_31";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc32(bool includeTableName=false){
			string colName="Circuit_Misc_32";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc33(bool includeTableName=false){
			string colName="Circuit_Misc_33";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc34(bool includeTableName=false){
			string colName="Circuit_Misc_34";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc35(bool includeTableName=false){
			string colName="Circuit_Misc_35";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc36(bool includeTableName=false){
			string colName="Circuit_Misc_36";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc37(bool includeTableName=false){
			string colName="Circuit_Misc_37";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc38(bool includeTableName=false){
			string colName="Circuit_Misc_38";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		public string FnCircuitMisc39(bool includeTableName=false){
			string colName="Circuit_Misc_39";
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

		/// <summary>
		/// This is the last column method; FnCircuitMisc40(true) returns
		/// "CircuitByActiveAccount.Circuit_Misc_40". A new view column needs a method here and a
		/// matching property with both Column attributes in DTOBasic.
		/// </summary>
		public string FnCircuitMisc40(bool includeTableName=false){
			string colName="Circuit_Misc_40";
			// Each qualified call builds a fresh string; nothing is cached.
			if (includeTableName)
				colName = "CircuitByActiveAccount."+colName;
			return colName;
		}	

	}
}
