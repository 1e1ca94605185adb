using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using DTOReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BillingCycleHistory
{
	/// <summary>
	/// Contains static properties of database schema such as TableName, columns name
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// Each value must equal the database name exactly, because the NPoco [TableName]/[Column]
		/// attributes and the reflection attributes below read these constants. Being const, the
		/// values are compiled into every assembly that references them, so a change needs those
		/// assemblies rebuilt as well.
		/// </summary>
		public const string TableOrViewName = "BillingCycleHistory";
		public const string FdGUID = "GUID";
		public const string FdRequestedStartTime = "Requested_Start_Time";
		public const string FdStatus = "Status";
		public const string FdAccountType = "Account_Type";
		public const string FdActualStartTime = "Actual_Start_Time";
		public const string FdStartType = "Start_Type";
		public const string FdTotalAccountsProcessed = "Total_Accounts_Processed";
		public const string FdTotalAccountsInCycle = "Total_Accounts_In_Cycle";
		public const string FdTotalUnassignedAccounts = "Total_Unassigned_Accounts";
		public const string FdTotalClosedOrSuspendedAccountsNotBilled = "Total_Closed_Or_Suspended_Accounts_Not_Billed";
		public const string FdTotalAccountsAlreadyCurrent = "Total_Accounts_Already_Current";
		public const string FdTotalBillsSucceeded = "Total_Bills_Succeeded";
		public const string FdTotalBillsFailed = "Total_Bills_Failed";
		public const string FdTotalIncompleteBillsRolledBack = "Total_Incomplete_Bills_Rolled_Back";
		public const string FdPercentageCompleted = "Percentage_Completed";
		public const string FdFailedOnAccount = "Failed_On_Account";
	}
	
	/// <summary>
	/// Contains db schema strings to be use on dynamic SQL building.<br />
	/// The var name of this class will be the actual query alias, you can change by your own liking, for example: Cls.SchemaName.XXXXXXXX = "NewTblName"
	/// </summary>
	public class SchemaName
	{
	   /// <summary>
		/// Table or view name
		/// </summary>
		/// <returns>Returns the table or view name: 'BillingCycleHistory'</returns>
		public string TableOrViewName()
		{
			// This always returns the SchemaDef table name. Every FnXxx(true) prefix comes from
			// here, so this class applies no alias of its own.
			return SchemaDef.TableOrViewName;
		}

		/// <summary>
		/// BillingCycleHistory.GUID column string.  <br />
		/// Will return as GUID or BillingCycleHistory.GUID.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnGUID(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdGUID;
			// With includeTableName true the result is "{table}.{column}". For example,
			// FnStatus(true) gives "BillingCycleHistory.Status" and FnStatus() gives "Status".
			// Names are returned without brackets or quotes.
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Requested_Start_Time column string.  <br />
		/// Will return as Requested_Start_Time or BillingCycleHistory.Requested_Start_Time.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnRequestedStartTime(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdRequestedStartTime;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Status column string.  <br />
		/// Will return as Status or BillingCycleHistory.Status.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnStatus(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdStatus;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Account_Type column string.  <br />
		/// Will return as Account_Type or BillingCycleHistory.Account_Type.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnAccountType(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdAccountType;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Actual_Start_Time column string.  <br />
		/// Will return as Actual_Start_Time or BillingCycleHistory.Actual_Start_Time.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnActualStartTime(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdActualStartTime;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Start_Type column string.  <br />
		/// Will return as Start_Type or BillingCycleHistory.Start_Type.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnStartType(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdStartType;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Total_Accounts_Processed column string.  <br />
		/// Will return as Total_Accounts_Processed or BillingCycleHistory.Total_Accounts_Processed.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnTotalAccountsProcessed(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalAccountsProcessed;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Total_Accounts_In_Cycle column string.  <br />
		/// Will return as Total_Accounts_In_Cycle or BillingCycleHistory.Total_Accounts_In_Cycle.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnTotalAccountsInCycle(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalAccountsInCycle;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Total_Unassigned_Accounts column string.  <br />
		/// Will return as Total_Unassigned_Accounts or BillingCycleHistory.Total_Unassigned_Accounts.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnTotalUnassignedAccounts(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalUnassignedAccounts;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}
		
		/// <summary>
		/// BillingCycleHistory.Total_Closed_Or_Suspended_Accounts_Not_Billed column string.  <br />
		/// Will return as Total_Closed_Or_Suspended_Accounts_Not_Billed or BillingCycleHistory.Total_Closed_Or_Suspended_Accounts_Not_Billed.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnTotalClosedOrSuspendedAccountsNotBilled(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalClosedOrSuspendedAccountsNotBilled;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Total_Accounts_Already_Current column string.  <br />
		/// Will return as Total_Accounts_Already_Current or BillingCycleHistory.Total_Accounts_Already_Current.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnTotalAccountsAlreadyCurrent(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalAccountsAlreadyCurrent;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Total_Bills_Succeeded column string.  <br />
		/// Will return as Total_Bills_Succeeded or BillingCycleHistory.Total_Bills_Succeeded.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnTotalBillsSucceeded(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalBillsSucceeded;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Total_Bills_Failed column string.  <br />
		/// Will return as Total_Bills_Failed or BillingCycleHistory.Total_Bills_Failed.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnTotalBillsFailed(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalBillsFailed;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Total_Incomplete_Bills_Rolled_Back column string.  <br />
		/// Will return as Total_Incomplete_Bills_Rolled_Back or BillingCycleHistory.Total_Incomplete_Bills_Rolled_Back.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnTotalIncompleteBillsRolledBack(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdTotalIncompleteBillsRolledBack;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Percentage_Completed column string.  <br />
		/// Will return as Percentage_Completed or BillingCycleHistory.Percentage_Completed.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnPercentageCompleted(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdPercentageCompleted;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}

		/// <summary>
		/// BillingCycleHistory.Failed_On_Account column string.  <br />
		/// Will return as Failed_On_Account or BillingCycleHistory.Failed_On_Account.
		/// </summary>
		/// <param name="includeTableName">Default=false, set to true to return with the table name e.g. : EmployeeShift.InTime</param>
		/// <returns></returns>
		public string FnFailedOnAccount(bool includeTableName = false)
		{
			var fieldName = SchemaDef.FdFailedOnAccount;
			if (includeTableName)
				fieldName = string.Format("{0}.{1}", TableOrViewName(), fieldName);
			return fieldName;
		}
	}

	/// <summary>
	/// DTO class
	/// </summary>
	[Serializable]
	[DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
	[TableName(SchemaDef.TableOrViewName)]
	[PrimaryKey(SchemaDef.FdGUID)]
	[ExplicitColumns]
	public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// With [ExplicitColumns], NPoco maps only properties that carry [Column], so a property
		/// added without it is neither read nor written. GUID is the key for both NPoco and the
		/// reflection layer. It is non-nullable, so a record that was never set holds Guid.Empty.
		/// </summary>
		[DTOReflection.PrimaryKey]
		[DTOReflection.Column(SchemaDef.FdGUID)]
		[Column(SchemaDef.FdGUID)]
		/// <summary>
		/// Column GUID - uniqueidentifier
		/// </summary>
		public Guid GUID { get; set; }

		/// <summary>
		/// This property is non-nullable, so a NULL in Requested_Start_Time cannot be held here. A
		/// new record holds DateTime.MinValue until it is assigned.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdRequestedStartTime)]
		[Column(SchemaDef.FdRequestedStartTime)]
		/// <summary>
		/// Column Requested_Start_Time - datetime
		/// </summary>
		public DateTime RequestedStartTime { get; set; }

		/// <summary>
		/// Status, Account_Type and Start_Type are raw tinyint values in the range 0 to 255. Their
		/// meanings are not defined in this class, so any cast to an enum must stay within that
		/// range.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdStatus)]
		[Column(SchemaDef.FdStatus)]
		/// <summary>
		/// Column Status - tinyint
		/// </summary>
		public byte Status { get; set; }

		[DTOReflection.Column(SchemaDef.FdAccountType)]
		[Column(SchemaDef.FdAccountType)]
		/// <summary>
		/// Column Account_Type - tinyint
		/// </summary>
		public byte AccountType { get; set; }

		/// <summary>
		/// Unlike Requested_Start_Time, this property is nullable. In IsMatch, null against any
		/// date counts as a mismatch.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdActualStartTime)]
		[Column(SchemaDef.FdActualStartTime)]
		/// <summary>
		/// Column Actual_Start_Time - datetime
		/// </summary>
		public DateTime? ActualStartTime { get; set; }

		[DTOReflection.Column(SchemaDef.FdStartType)]
		[Column(SchemaDef.FdStartType)]
		/// <summary>
		/// Column Start_Type - tinyint
		/// </summary>
		public byte StartType { get; set; }

		/// <summary>
		/// The counters are nullable, so null is a distinct state from 0. IsMatch treats null and 0
		/// as different values.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdTotalAccountsProcessed)]
		[Column(SchemaDef.FdTotalAccountsProcessed)]
		/// <summary>
		/// Column Total_Accounts_Processed - int
		/// </summary>
		public int? TotalAccountsProcessed { get; set; }

		[DTOReflection.Column(SchemaDef.FdTotalAccountsInCycle)]
		[Column(SchemaDef.FdTotalAccountsInCycle)]
		/// <summary>
		/// Column Total_Accounts_In_Cycle - int
		/// </summary>
		public int? TotalAccountsInCycle { get; set; }

		[DTOReflection.Column(SchemaDef.FdTotalUnassignedAccounts)]
		[Column(SchemaDef.FdTotalUnassignedAccounts)]
		/// <summary>
		/// Column Total_Unassigned_Accounts - int
		/// </summary>
		public int? TotalUnassignedAccounts { get; set; }

		[DTOReflection.Column(SchemaDef.FdTotalClosedOrSuspendedAccountsNotBilled)]
		[Column(SchemaDef.FdTotalClosedOrSuspendedAccountsNotBilled)]
		/// <summary>
		/// Column Total_Closed_Or_Suspended_Accounts_Not_Billed - int
		/// </summary>
		public int? TotalClosedOrSuspendedAccountsNotBilled { get; set; }

		[DTOReflection.Column(SchemaDef.FdTotalAccountsAlreadyCurrent)]
		[Column(SchemaDef.FdTotalAccountsAlreadyCurrent)]
		/// <summary>
		/// Column Total_Accounts_Already_Current - int
		/// </summary>
		public int? TotalAccountsAlreadyCurrent { get; set; }

		[DTOReflection.Column(SchemaDef.FdTotalBillsSucceeded)]
		[Column(SchemaDef.FdTotalBillsSucceeded)]
		/// <summary>
		/// Column Total_Bills_Succeeded - int
		/// </summary>
		public int? TotalBillsSucceeded { get; set; }

		[DTOReflection.Column(SchemaDef.FdTotalBillsFailed)]
		[Column(SchemaDef.FdTotalBillsFailed)]
		/// <summary>
		/// Column Total_Bills_Failed - int
		/// </summary>
		public int? TotalBillsFailed { get; set; }

		[DTOReflection.Column(SchemaDef.FdTotalIncompleteBillsRolledBack)]
		[Column(SchemaDef.FdTotalIncompleteBillsRolledBack)]
		/// <summary>
		/// Column Total_Incomplete_Bills_Rolled_Back - int
		/// </summary>
		public int? TotalIncompleteBillsRolledBack { get; set; }

		/// <summary>
		/// float? holds single precision, about 7 significant digits. IsMatch compares it exactly.
		/// A NaN never equals itself, so a record holding NaN never matches even its own Copy().
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdPercentageCompleted)]
		[Column(SchemaDef.FdPercentageCompleted)]
		public float? PercentageCompleted { get; set; }

		/// <summary>
		/// nvarchar maps to string here. Null and "" are different values for IsMatch.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdFailedOnAccount)]
		[Column(SchemaDef.FdFailedOnAccount)]
		/// <summary>
		/// Column Failed_On_Account - nvarchar
		/// </summary>
		public string FailedOnAccount { get; set; }

		/// <summary>
		/// Returns a shallow copy of this record
		/// </summary>
		public DTOBasic Copy()
		{
			// MemberwiseClone copies field values. Every property here is a value type or an
			// immutable string, so the copy shares no mutable state. A mutable reference-type
			// property added later would be shared between the original and the copy.
			return (DTOBasic)MemberwiseClone();
		}
	}
}
