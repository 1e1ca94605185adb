/*
 * Describes the BillingAccountByFundedProgram view through two types. SchemaName has methods that
 * return each column name either bare or prefixed with the view name. DTOBasic is a row object
 * whose properties are bound to the same column names by two sets of Column attributes. Query
 * derives from CommonQuery<DTOBasic> without additions, so reading rows goes through that base
 * type. Column names appear as literals in both SchemaName and DTOBasic, so a renamed column must
 * be changed in both places as well as in the view itself.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities;
using static Unique.Utilities.Extensions;
using Unique.Lib.NPoco; 

namespace Unique.DTO.View.BillingAccountByFundedProgram
{
	/// <summary>
	/// Stateless. Every Fn method builds its result the same way: it starts from the bare column
	/// name and, when includeTableName is true, prepends "BillingAccountByFundedProgram.".
	/// </summary>
	public class SchemaName
	{
		public string TableOrViewName()
		{
		    return "BillingAccountByFundedProgram";
    	}
		
		/// <summary>
		/// FnGUID(true) returns "BillingAccountByFundedProgram.GUID", which is needed when GUID
		/// columns from joined views would otherwise clash.
		/// </summary>
		public string FnGUID(bool includeTableName = false)
		{
			var dataField = "GUID";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnAccountNumber(bool includeTableName = false)
		{
			var dataField = "Account_Number";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		/// <summary>
		/// FnFundedProgram() returns "Funded_Program" and FnFundedProgram(true) returns
		/// "BillingAccountByFundedProgram.Funded_Program". The method name drops the underscore
		/// that the column keeps.
		/// </summary>
		public string FnFundedProgram(bool includeTableName = false)
		{
			var dataField = "Funded_Program";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnAllotment(bool includeTableName = false)
		{
			var dataField = "Allotment";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		/// <summary>
		/// Allotment and Available_Allotment are separate columns, and this method names only the
		/// second.
		/// </summary>
		public string FnAvailableAllotment(bool includeTableName = false)
		{
			var dataField = "Available_Allotment";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnFundsCenter(bool includeTableName = false)
		{
			var dataField = "Funds_Center";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnFund(bool includeTableName = false)
		{
			var dataField = "Fund";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnFunctionalArea(bool includeTableName = false)
		{
			var dataField = "Functional_Area";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnFundStatusInformation(bool includeTableName = false)
		{
			var dataField = "Fund_Status_Information";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnAdditionalFundInformation(bool includeTableName = false)
		{
			var dataField = "Additional_Fund_Information";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnCategory(bool includeTableName = false)
		{
			var dataField = "Category";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnAllowCallCharges(bool includeTableName = false)
		{
			var dataField = "Allow_Call_Charges";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnAllowOneTimeCharges(bool includeTableName = false)
		{
			var dataField = "Allow_One_Time_Charges";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnAllowRecurringCharges(bool includeTableName = false)
		{
			var dataField = "Allow_Recurring_Charges";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnAccountType(bool includeTableName = false)
		{
			var dataField = "Account_Type";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnMissionFunded(bool includeTableName = false)
		{
			var dataField = "Mission_Funded";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnMailDeliveryPreference(bool includeTableName = false)
		{
			var dataField = "Mail_Delivery_Preference";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnEMailDeliveryPreference(bool includeTableName = false)
		{
			var dataField = "EMail_Delivery_Preference";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		/// <summary>
		/// The digit stays part of the column name: FnUserMiscellaneous1(true) gives
		/// "BillingAccountByFundedProgram.User_Miscellaneous_1".
		/// </summary>
		public string FnUserMiscellaneous1(bool includeTableName = false)
		{
			var dataField = "User_Miscellaneous_1";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnUserMiscellaneous2(bool includeTableName = false)
		{
			var dataField = "User_Miscellaneous_2";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnExcludeFromFinancialSummary(bool includeTableName = false)
		{
			var dataField = "Exclude_From_Financial_Summary";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnCreatedDate(bool includeTableName = false)
		{
			var dataField = "Created_Date";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

		
		public string FnFundingUpdatedDate(bool includeTableName = false)
		{
			var dataField = "Funding_Updated_Date";
				
			if (includeTableName)
				dataField = "BillingAccountByFundedProgram." + dataField;

			return dataField;
		}

	}
		
	/// <summary>
	/// ExplicitColumns restricts NPoco to properties marked with its Column attribute, so that
	/// mapping ignores any property added without one. The Reflection Column attribute carries the
	/// same name for the project's own reflection-based code.
	/// </summary>
	[Serializable]
	[TableOrView("BillingAccountByFundedProgram")]
	[Unique.Lib.NPoco.TableName("BillingAccountByFundedProgram")]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		
        /// <summary>
        /// This is the only non-nullable Guid on the row; GUIDField is implemented alongside
        /// IDTOBase.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Funded_Program")]
        [Unique.Lib.NPoco.Column("Funded_Program")]
        public string FundedProgram { get; set; }
 
		
        /// <summary>
        /// A nullable decimal. In C#, arithmetic with a null operand gives null: 100m + null is
        /// null. So a plain total over rows with a missing allotment comes out null unless the
        /// nulls are filtered out or coalesced.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Allotment")]
        [Unique.Lib.NPoco.Column("Allotment")]
        public decimal? Allotment { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Available_Allotment")]
        [Unique.Lib.NPoco.Column("Available_Allotment")]
        public decimal? AvailableAllotment { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Funds_Center")]
        [Unique.Lib.NPoco.Column("Funds_Center")]
        public string FundsCenter { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Fund")]
        [Unique.Lib.NPoco.Column("Fund")]
        public string Fund { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Functional_Area")]
        [Unique.Lib.NPoco.Column("Functional_Area")]
        public string FunctionalArea { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Fund_Status_Information")]
        [Unique.Lib.NPoco.Column("Fund_Status_Information")]
        public string FundStatusInformation { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Additional_Fund_Information")]
        [Unique.Lib.NPoco.Column("Additional_Fund_Information")]
        public string AdditionalFundInformation { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Category")]
        [Unique.Lib.NPoco.Column("Category")]
        public string Category { get; set; }
 
		
        /// <summary>
        /// The three Allow flags are non-nullable bool, unlike ExcludeFromFinancialSummary, so each
        /// holds only true or false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Allow_Call_Charges")]
        [Unique.Lib.NPoco.Column("Allow_Call_Charges")]
        public bool AllowCallCharges { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Allow_One_Time_Charges")]
        [Unique.Lib.NPoco.Column("Allow_One_Time_Charges")]
        public bool AllowOneTimeCharges { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Allow_Recurring_Charges")]
        [Unique.Lib.NPoco.Column("Allow_Recurring_Charges")]
        public bool AllowRecurringCharges { get; set; }
 
		
        /// <summary>
        /// Read as a raw byte with no enum conversion, so comparisons are made against numeric
        /// codes in the range 0 to 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Account_Type")]
        [Unique.Lib.NPoco.Column("Account_Type")]
        public byte AccountType { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Mission_Funded")]
        [Unique.Lib.NPoco.Column("Mission_Funded")]
        public bool MissionFunded { get; set; }
 
		
        /// <summary>
        /// Mail and e-mail preferences are separate byte columns, each holding a raw numeric code
        /// in the same way as AccountType.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Mail_Delivery_Preference")]
        [Unique.Lib.NPoco.Column("Mail_Delivery_Preference")]
        public byte MailDeliveryPreference { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("EMail_Delivery_Preference")]
        [Unique.Lib.NPoco.Column("EMail_Delivery_Preference")]
        public byte EMailDeliveryPreference { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("User_Miscellaneous_1")]
        [Unique.Lib.NPoco.Column("User_Miscellaneous_1")]
        public string UserMiscellaneous1 { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("User_Miscellaneous_2")]
        [Unique.Lib.NPoco.Column("User_Miscellaneous_2")]
        public string UserMiscellaneous2 { get; set; }
 
		
        /// <summary>
        /// bool? has three states: true, false, or null when the view supplies no value. Any test
        /// must choose how to treat null; comparing with true, for instance, treats null the same
        /// as false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Exclude_From_Financial_Summary")]
        [Unique.Lib.NPoco.Column("Exclude_From_Financial_Summary")]
        public bool? ExcludeFromFinancialSummary { get; set; }
 
		
        /// <summary>
        /// Both dates are nullable DateTime, so either may be absent on a row.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Created_Date")]
        [Unique.Lib.NPoco.Column("Created_Date")]
        public DateTime? CreatedDate { get; set; }
 
		
        [Unique.Utilities.DTO.Reflection.Column("Funding_Updated_Date")]
        [Unique.Lib.NPoco.Column("Funding_Updated_Date")]
        public DateTime? FundingUpdatedDate { get; set; }
 
        /// <summary>
        /// MemberwiseClone gives a shallow copy. Every property is a value type, a nullable value
        /// type or an immutable string, so edits to the copy never reach the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) MemberwiseClone();
        }
    }
	/// <summary>
	/// An empty subclass: all query behaviour comes from CommonQuery, typed to DTOBasic rows.
	/// </summary>
	public class Query : CommonQuery<DTOBasic> 
	{}
}
