/*
 * Holds the QTel5000Classification table name and every one of its column names as public string
 * constants, so queries and mappings can refer to columns without retyping literals. Each value is
 * the exact column name with underscores, while the constant name drops the underscores and adds
 * an Fd prefix. Because these are const fields, C# copies their values into every calling assembly
 * at compile time, so a renamed column takes effect elsewhere only after those callers are
 * rebuilt.
 */
namespace Unique.DTO.Table.QTel5000Classification
{
	using Unique.CoreBase.DTO;
	using Unique.CoreBase.Root.DAOCore;
	using Unique.CoreBase.Root.DAOCore.DAODataCommand;
	using Unique.Utilities.DTO.Reflection;

	/// <summary>
	/// Table : QTel5000Classification
	/// Primary Key  :  [ GUID ]
	/// </summary>
	public class SchemaDef
	{
		/// <summary>
		/// The table name used wherever the table itself must be named, and the same string as the
		/// last segment of the namespace.
		/// </summary>
		public const string TableOrViewName = "QTel5000Classification";
		public const string FdGUID = "GUID";
		public const string FdQTel5000MainGUID = "QTel5000MainGUID";
		public const string FdCustomerFileIdentification = "Customer_File_Identification";
		public const string FdRateClassificationandEndofTableFlag = "Rate_Classification_and_End_of_Table_Flag";
		public const string FdRateTableLineNumber = "Rate_Table_Line_Number";
		public const string FdTimeofDayTableNumber = "Time_of_Day_Table_Number";
		public const string FdNumberofApplicableUnitsorMileageBand = "Number_of_Applicable_Units_or_Mileage_Band";
		public const string FdUpperLimitofMileageBand = "Upper_Limit_of_Mileage_Band";
		/// <summary>
		/// Each of the four time bands (day, evening, night or weekend, late night or weekend) has
		/// an initial and an overtime pair of rate and duration columns plus one modifier column,
		/// which makes twenty columns in all.
		/// </summary>
		public const string FdDayRateInitialPeriodRate = "Day_Rate_Initial_Period_Rate";
		public const string FdDayRateInitialPeriodDuration = "Day_Rate_Initial_Period_Duration";
		public const string FdDayRateOvertimePeriodRate = "Day_Rate_Overtime_Period_Rate";
		public const string FdDayRateOvertimePeriodDuration = "Day_Rate_Overtime_Period_Duration";
		public const string FdDayRateModifier = "Day_Rate_Modifier";
		public const string FdEveningInitialPeriodRate = "Evening_Initial_Period_Rate";
		public const string FdEveningInitialPeriodDuration = "Evening_Initial_Period_Duration";
		public const string FdEveningOvertimePeriodRate = "Evening_Overtime_Period_Rate";
		public const string FdEveningOvertimePeriodDuration = "Evening_Overtime_Period_Duration";
		public const string FdEveningModifier = "Evening_Modifier";
		public const string FdNightorWeekendInitialPeriodRate = "Night_or_Weekend_Initial_Period_Rate";
		public const string FdNightorWeekendInitialPeriodDuration = "Night_or_Weekend_Initial_Period_Duration";
		public const string FdNightorWeekendOvertimePeriodRate = "Night_or_Weekend_Overtime_Period_Rate";
		public const string FdNightorWeekendOvertimePeriodDuration = "Night_or_Weekend_Overtime_Period_Duration";
		public const string FdNightorWeekendModifier = "Night_or_Weekend_Modifier";
		public const string FdLateNightorWeekendInitialPeriodRate = "Late_Night_or_Weekend_Initial_Period_Rate";
		public const string FdLateNightorWeekendInitialPeriodDuration = "Late_Night_or_Weekend_Initial_Period_Duration";
		public const string FdLateNightorWeekendOvertimePeriodRate = "Late_Night_or_Weekend_Overtime_Period_Rate";
		public const string FdLateNightorWeekendOvertimePeriodDuration = "Late_Night_or_Weekend_Overtime_Period_Duration";
		/// <summary>
		/// Unlike the other three modifier columns, this name carries Overtime_Period_Rate, so
		/// modifier column names can't be built by pattern from the day or evening names.
		/// </summary>
		public const string FdLateNightorWeekendOvertimePeriodRateModifier = "Late_Night_or_Weekend_Overtime_Period_Rate_Modifier";
		public const string FdRatePeriodSpecificBillingFlag = "Rate_Period_Specific_Billing_Flag";
		/// <summary>
		/// There are four surcharge columns: day has its own initial and overtime pair, while
		/// evening, night and weekend share a single pair.
		/// </summary>
		public const string FdDayRateInitialPeriodSurcharge = "Day_Rate_Initial_Period_Surcharge";
		public const string FdDayRateOvertimePeriodSurcharge = "Day_Rate_Overtime_Period_Surcharge";
		public const string FdEveningNightandWeekendInitialPeriodSurcharge = "Evening_Night_and_Weekend_Initial_Period_Surcharge";
		public const string FdEveningNightandWeekendOvertimePeriodSurcharge = "Evening_Night_and_Weekend_Overtime_Period_Surcharge";
		public const string FdUSAOriginJurisdictionFlag = "USA_Origin_Jurisdiction_Flag";
		public const string FdCanadaOriginJurisdictionFlag = "Canada_Origin_Jurisdiction_Flag";
		public const string FdCarrierAbbreviation = "Carrier_Abbreviation";
		public const string FdEffectiveDate = "Effective_Date";
	}
}
