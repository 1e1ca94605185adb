/*
 * Describes the QTel5000Classification table: SchemaName builds column names, DTOBasic maps one
 * row, Compare checks two rows field by field, and Query gives access to a query helper typed on
 * both DTOBasic and SchemaName. Each column name is written as a literal three times, in
 * SchemaName, in the DtoReflection Column attribute and in the NPoco Column attribute, and the
 * three must match. Apart from the two GUID keys, the two nullable byte flags and EffectiveDate,
 * every value is stored as a string, so rates, durations and line numbers are compared and kept as
 * text rather than as numbers. A property added to DTOBasic also needs a line in IsMatch, or rows
 * differing only in that field will count as equal.
 */
using System;
using Unique.Utilities.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using DtoReflection = Unique.Utilities.DTO.Reflection;
using NPocoAttr = Unique.Lib.NPoco;

namespace Unique.DTO.Table.QTel5000Classification
{
    /// <summary>
    /// Instance methods that return column names, with the table name in front when
    /// includeTableName is true. There is one method for each DTOBasic property and the names
    /// follow the properties, not the underscored columns.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() => "QTel5000Classification";

        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "QTel5000Classification.GUID". The
        /// qualified form keeps a reference to GUID unambiguous when another table in the same
        /// statement also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "GUID";
        public string FnQTel5000MainGUID(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "QTel5000MainGUID";
        public string FnCustomerFileIdentification(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Customer_File_Identification";
        public string FnRateClassificationandEndofTableFlag(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Rate_Classification_and_End_of_Table_Flag";
        public string FnRateTableLineNumber(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Rate_Table_Line_Number";
        public string FnTimeofDayTableNumber(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Time_of_Day_Table_Number";
        public string FnNumberofApplicableUnitsorMileageBand(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Number_of_Applicable_Units_or_Mileage_Band";
        public string FnUpperLimitofMileageBand(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Upper_Limit_of_Mileage_Band";
        public string FnDayRateInitialPeriodRate(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Day_Rate_Initial_Period_Rate";
        public string FnDayRateInitialPeriodDuration(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Day_Rate_Initial_Period_Duration";
        public string FnDayRateOvertimePeriodRate(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Day_Rate_Overtime_Period_Rate";
        public string FnDayRateOvertimePeriodDuration(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Day_Rate_Overtime_Period_Duration";
        public string FnDayRateModifier(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Day_Rate_Modifier";
        public string FnEveningInitialPeriodRate(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Evening_Initial_Period_Rate";
        public string FnEveningInitialPeriodDuration(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Evening_Initial_Period_Duration";
        public string FnEveningOvertimePeriodRate(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Evening_Overtime_Period_Rate";
        public string FnEveningOvertimePeriodDuration(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Evening_Overtime_Period_Duration";
        public string FnEveningModifier(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Evening_Modifier";
        public string FnNightorWeekendInitialPeriodRate(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Night_or_Weekend_Initial_Period_Rate";
        public string FnNightorWeekendInitialPeriodDuration(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Night_or_Weekend_Initial_Period_Duration";
        public string FnNightorWeekendOvertimePeriodRate(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Night_or_Weekend_Overtime_Period_Rate";
        public string FnNightorWeekendOvertimePeriodDuration(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Night_or_Weekend_Overtime_Period_Duration";
        public string FnNightorWeekendModifier(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Night_or_Weekend_Modifier";
        public string FnLateNightorWeekendInitialPeriodRate(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Late_Night_or_Weekend_Initial_Period_Rate";
        public string FnLateNightorWeekendInitialPeriodDuration(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Late_Night_or_Weekend_Initial_Period_Duration";
        public string FnLateNightorWeekendOvertimePeriodRate(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Late_Night_or_Weekend_Overtime_Period_Rate";
        public string FnLateNightorWeekendOvertimePeriodDuration(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Late_Night_or_Weekend_Overtime_Period_Duration";
        public string FnLateNightorWeekendOvertimePeriodRateModifier(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Late_Night_or_Weekend_Overtime_Period_Rate_Modifier";
        public string FnRatePeriodSpecificBillingFlag(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Rate_Period_Specific_Billing_Flag";
        public string FnDayRateInitialPeriodSurcharge(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Day_Rate_Initial_Period_Surcharge";
        public string FnDayRateOvertimePeriodSurcharge(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Day_Rate_Overtime_Period_Surcharge";
        public string FnEveningNightandWeekendInitialPeriodSurcharge(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Evening_Night_and_Weekend_Initial_Period_Surcharge";
        public string FnEveningNightandWeekendOvertimePeriodSurcharge(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Evening_Night_and_Weekend_Overtime_Period_Surcharge";
        public string FnUSAOriginJurisdictionFlag(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "USA_Origin_Jurisdiction_Flag";
        public string FnCanadaOriginJurisdictionFlag(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Canada_Origin_Jurisdiction_Flag";
        public string FnCarrierAbbreviation(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Carrier_Abbreviation";
        public string FnEffectiveDate(bool includeTableName = false) => ( includeTableName ? "QTel5000Classification." : "" ) + "Effective_Date";
    }

    /// <summary>
    /// Both attribute families name the same table and primary key; they are read by different
    /// layers, so changing one without the other splits the mapping. Under NPoco's ExplicitColumns
    /// convention a property lacking an NPoco Column attribute is ignored by that mapper.
    /// </summary>
    [TableOrView( "QTel5000Classification" )]

    [TableName( "QTel5000Classification" )]

    [NPocoAttr.PrimaryKey( "GUID" )]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The primary key, marked once through DtoReflection here and once for NPoco on the class.
        /// IsMatch also compares it, so two rows with identical content but different keys do not
        /// match.
        /// </summary>
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column( "GUID" )]
        [NPocoAttr.Column( "GUID" )]
        public Guid GUID { get; set; }

        /// <summary>
        /// Holds the GUID of a related main record; nothing in this file checks that such a record
        /// exists.
        /// </summary>
        [DtoReflection.Column( "QTel5000MainGUID" )]
        [NPocoAttr.Column( "QTel5000MainGUID" )]
        public Guid QTel5000MainGUID { get; set; }
        
        /// <summary>
        /// Like the other string properties, this may be null when the column allows it, and
        /// Compare treats null and "" as different values.
        /// </summary>
        [DtoReflection.Column( "Customer_File_Identification" )]
        [NPocoAttr.Column( "Customer_File_Identification" )]
        public string CustomerFileIdentification { get; set; }
        
        [DtoReflection.Column( "Rate_Classification_and_End_of_Table_Flag" )]
        [NPocoAttr.Column( "Rate_Classification_and_End_of_Table_Flag" )]
        public string RateClassificationandEndofTableFlag { get; set; }
        
        [DtoReflection.Column( "Rate_Table_Line_Number" )]
        [NPocoAttr.Column( "Rate_Table_Line_Number" )]
        public string RateTableLineNumber { get; set; }
        
        [DtoReflection.Column( "Time_of_Day_Table_Number" )]
        [NPocoAttr.Column( "Time_of_Day_Table_Number" )]
        public string TimeofDayTableNumber { get; set; }
        
        [DtoReflection.Column( "Number_of_Applicable_Units_or_Mileage_Band" )]
        [NPocoAttr.Column( "Number_of_Applicable_Units_or_Mileage_Band" )]
        public string NumberofApplicableUnitsorMileageBand { get; set; }
        
        [DtoReflection.Column( "Upper_Limit_of_Mileage_Band" )]
        [NPocoAttr.Column( "Upper_Limit_of_Mileage_Band" )]
        public string UpperLimitofMileageBand { get; set; }
        
        /// <summary>
        /// Rates, durations and modifiers are kept as strings, so no numeric parsing or rounding
        /// happens here. As a result "0.50" and "0.5" are different values for IsMatch and for any
        /// text comparison in a query.
        /// </summary>
        [DtoReflection.Column( "Day_Rate_Initial_Period_Rate" )]
        [NPocoAttr.Column( "Day_Rate_Initial_Period_Rate" )]
        public string DayRateInitialPeriodRate { get; set; }
        
        [DtoReflection.Column( "Day_Rate_Initial_Period_Duration" )]
        [NPocoAttr.Column( "Day_Rate_Initial_Period_Duration" )]
        public string DayRateInitialPeriodDuration { get; set; }
        
        [DtoReflection.Column( "Day_Rate_Overtime_Period_Rate" )]
        [NPocoAttr.Column( "Day_Rate_Overtime_Period_Rate" )]
        public string DayRateOvertimePeriodRate { get; set; }
        
        [DtoReflection.Column( "Day_Rate_Overtime_Period_Duration" )]
        [NPocoAttr.Column( "Day_Rate_Overtime_Period_Duration" )]
        public string DayRateOvertimePeriodDuration { get; set; }
        
        [DtoReflection.Column( "Day_Rate_Modifier" )]
        [NPocoAttr.Column( "Day_Rate_Modifier" )]
        public string DayRateModifier { get; set; }
        
        [DtoReflection.Column( "Evening_Initial_Period_Rate" )]
        [NPocoAttr.Column( "Evening_Initial_Period_Rate" )]
        public string EveningInitialPeriodRate { get; set; }
        
        [DtoReflection.Column( "Evening_Initial_Period_Duration" )]
        [NPocoAttr.Column( "Evening_Initial_Period_Duration" )]
        public string EveningInitialPeriodDuration { get; set; }
        
        [DtoReflection.Column( "Evening_Overtime_Period_Rate" )]
        [NPocoAttr.Column( "Evening_Overtime_Period_Rate" )]
        public string EveningOvertimePeriodRate { get; set; }
        
        [DtoReflection.Column( "Evening_Overtime_Period_Duration" )]
        [NPocoAttr.Column( "Evening_Overtime_Period_Duration" )]
        public string EveningOvertimePeriodDuration { get; set; }
        
        [DtoReflection.Column( "Evening_Modifier" )]
        [NPocoAttr.Column( "Evening_Modifier" )]
        public string EveningModifier { get; set; }
        
        [DtoReflection.Column( "Night_or_Weekend_Initial_Period_Rate" )]
        [NPocoAttr.Column( "Night_or_Weekend_Initial_Period_Rate" )]
        public string NightorWeekendInitialPeriodRate { get; set; }
        
        [DtoReflection.Column( "Night_or_Weekend_Initial_Period_Duration" )]
        [NPocoAttr.Column( "Night_or_Weekend_Initial_Period_Duration" )]
        public string NightorWeekendInitialPeriodDuration { get; set; }
        
        [DtoReflection.Column( "Night_or_Weekend_Overtime_Period_Rate" )]
        [NPocoAttr.Column( "Night_or_Weekend_Overtime_Period_Rate" )]
        public string NightorWeekendOvertimePeriodRate { get; set; }
        
        [DtoReflection.Column( "Night_or_Weekend_Overtime_Period_Duration" )]
        [NPocoAttr.Column( "Night_or_Weekend_Overtime_Period_Duration" )]
        public string NightorWeekendOvertimePeriodDuration { get; set; }
        
        [DtoReflection.Column( "Night_or_Weekend_Modifier" )]
        [NPocoAttr.Column( "Night_or_Weekend_Modifier" )]
        public string NightorWeekendModifier { get; set; }
        
        [DtoReflection.Column( "Late_Night_or_Weekend_Initial_Period_Rate" )]
        [NPocoAttr.Column( "Late_Night_or_Weekend_Initial_Period_Rate" )]
        public string LateNightorWeekendInitialPeriodRate { get; set; }
        
        [DtoReflection.Column( "Late_Night_or_Weekend_Initial_Period_Duration" )]
        [NPocoAttr.Column( "Late_Night_or_Weekend_Initial_Period_Duration" )]
        public string LateNightorWeekendInitialPeriodDuration { get; set; }
        
        [DtoReflection.Column( "Late_Night_or_Weekend_Overtime_Period_Rate" )]
        [NPocoAttr.Column( "Late_Night_or_Weekend_Overtime_Period_Rate" )]
        public string LateNightorWeekendOvertimePeriodRate { get; set; }
        
        [DtoReflection.Column( "Late_Night_or_Weekend_Overtime_Period_Duration" )]
        [NPocoAttr.Column( "Late_Night_or_Weekend_Overtime_Period_Duration" )]
        public string LateNightorWeekendOvertimePeriodDuration { get; set; }
        
        [DtoReflection.Column( "Late_Night_or_Weekend_Overtime_Period_Rate_Modifier" )]
        [NPocoAttr.Column( "Late_Night_or_Weekend_Overtime_Period_Rate_Modifier" )]
        public string LateNightorWeekendOvertimePeriodRateModifier { get; set; }
        
        [DtoReflection.Column( "Rate_Period_Specific_Billing_Flag" )]
        [NPocoAttr.Column( "Rate_Period_Specific_Billing_Flag" )]
        public string RatePeriodSpecificBillingFlag { get; set; }
        
        [DtoReflection.Column( "Day_Rate_Initial_Period_Surcharge" )]
        [NPocoAttr.Column( "Day_Rate_Initial_Period_Surcharge" )]
        public string DayRateInitialPeriodSurcharge { get; set; }
        
        [DtoReflection.Column( "Day_Rate_Overtime_Period_Surcharge" )]
        [NPocoAttr.Column( "Day_Rate_Overtime_Period_Surcharge" )]
        public string DayRateOvertimePeriodSurcharge { get; set; }
        
        [DtoReflection.Column( "Evening_Night_and_Weekend_Initial_Period_Surcharge" )]
        [NPocoAttr.Column( "Evening_Night_and_Weekend_Initial_Period_Surcharge" )]
        public string EveningNightandWeekendInitialPeriodSurcharge { get; set; }
        
        [DtoReflection.Column( "Evening_Night_and_Weekend_Overtime_Period_Surcharge" )]
        [NPocoAttr.Column( "Evening_Night_and_Weekend_Overtime_Period_Surcharge" )]
        public string EveningNightandWeekendOvertimePeriodSurcharge { get; set; }
        
        /// <summary>
        /// Nullable, unlike the byte properties in other tables, so a missing value stays null
        /// instead of becoming 0. In IsMatch null equals null, but null and 0 differ.
        /// </summary>
        [DtoReflection.Column( "USA_Origin_Jurisdiction_Flag" )]
        [NPocoAttr.Column( "USA_Origin_Jurisdiction_Flag" )]
        public byte? USAOriginJurisdictionFlag { get; set; }
        
        [DtoReflection.Column( "Canada_Origin_Jurisdiction_Flag" )]
        [NPocoAttr.Column( "Canada_Origin_Jurisdiction_Flag" )]
        public byte? CanadaOriginJurisdictionFlag { get; set; }
        
        [DtoReflection.Column( "Carrier_Abbreviation" )]
        [NPocoAttr.Column( "Carrier_Abbreviation" )]
        public string CarrierAbbreviation { get; set; }
        
        /// <summary>
        /// Not nullable, so the column must hold a value when a row is read. DateTime equality
        /// compares ticks only and ignores Kind, so a Utc and a Local value with the same ticks
        /// count as equal in IsMatch.
        /// </summary>
        [DtoReflection.Column( "Effective_Date" )]
        [NPocoAttr.Column( "Effective_Date" )]
        public DateTime EffectiveDate { get; set; }

        /// <summary>
        /// Shallow copy by MemberwiseClone. Every property is a value type, a nullable value type
        /// or an immutable string, so a change to the copy never reaches the original. The copy
        /// keeps the original GUID, and IsMatch(original, original.Copy()) returns true.
        /// </summary>
        public DTOBasic Copy() => ( DTOBasic ) this.MemberwiseClone();
    }

    /// <summary>
    /// Field-by-field equality for DTOBasic, kept separate from the DTO so the DTO itself does not
    /// override Equals.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Returns false at the first property that differs and true only when all 37 properties
        /// agree, the primary key included. Neither argument may be null, since reading a property
        /// from a null reference throws NullReferenceException. The order of checks does not change
        /// the result, only how soon a mismatch is found.
        /// </summary>
        public static bool IsMatch( DTOBasic first, DTOBasic second )
        {
            // Comparing the key first means two distinct rows are rejected at once, even when
            // every other value is the same.
            if ( first.GUID != second.GUID ) return false;
            if ( first.QTel5000MainGUID != second.QTel5000MainGUID ) return false;
            // String comparison with != is ordinal and case-sensitive: "ABC" and "abc" differ, as
            // do "ABC" and "ABC " with a trailing space.
            if ( first.CustomerFileIdentification != second.CustomerFileIdentification ) return false;
            if ( first.RateClassificationandEndofTableFlag != second.RateClassificationandEndofTableFlag ) return false;
            if ( first.RateTableLineNumber != second.RateTableLineNumber ) return false;
            if ( first.TimeofDayTableNumber != second.TimeofDayTableNumber ) return false;
            if ( first.NumberofApplicableUnitsorMileageBand != second.NumberofApplicableUnitsorMileageBand ) return false;
            if ( first.UpperLimitofMileageBand != second.UpperLimitofMileageBand ) return false;
            // A text comparison, so a rate written as "1.00" in one row and "1" in another makes
            // the rows differ although the amounts are equal.
            if ( first.DayRateInitialPeriodRate != second.DayRateInitialPeriodRate ) return false;
            if ( first.DayRateInitialPeriodDuration != second.DayRateInitialPeriodDuration ) return false;
            if ( first.DayRateOvertimePeriodRate != second.DayRateOvertimePeriodRate ) return false;
            if ( first.DayRateOvertimePeriodDuration != second.DayRateOvertimePeriodDuration ) return false;
            if ( first.DayRateModifier != second.DayRateModifier ) return false;
            if ( first.EveningInitialPeriodRate != second.EveningInitialPeriodRate ) return false;
            if ( first.EveningInitialPeriodDuration != second.EveningInitialPeriodDuration ) return false;
            if ( first.EveningOvertimePeriodRate != second.EveningOvertimePeriodRate ) return false;
            if ( first.EveningOvertimePeriodDuration != second.EveningOvertimePeriodDuration ) return false;
            if ( first.EveningModifier != second.EveningModifier ) return false;
            if ( first.NightorWeekendInitialPeriodRate != second.NightorWeekendInitialPeriodRate ) return false;
            if ( first.NightorWeekendInitialPeriodDuration != second.NightorWeekendInitialPeriodDuration ) return false;
            if ( first.NightorWeekendOvertimePeriodRate != second.NightorWeekendOvertimePeriodRate ) return false;
            if ( first.NightorWeekendOvertimePeriodDuration != second.NightorWeekendOvertimePeriodDuration ) return false;
            if ( first.NightorWeekendModifier != second.NightorWeekendModifier ) return false;
            if ( first.LateNightorWeekendInitialPeriodRate != second.LateNightorWeekendInitialPeriodRate ) return false;
            if ( first.LateNightorWeekendInitialPeriodDuration != second.LateNightorWeekendInitialPeriodDuration ) return false;
            if ( first.LateNightorWeekendOvertimePeriodRate != second.LateNightorWeekendOvertimePeriodRate ) return false;
            if ( first.LateNightorWeekendOvertimePeriodDuration != second.LateNightorWeekendOvertimePeriodDuration ) return false;
            if ( first.LateNightorWeekendOvertimePeriodRateModifier != second.LateNightorWeekendOvertimePeriodRateModifier ) return false;
            if ( first.RatePeriodSpecificBillingFlag != second.RatePeriodSpecificBillingFlag ) return false;
            if ( first.DayRateInitialPeriodSurcharge != second.DayRateInitialPeriodSurcharge ) return false;
            if ( first.DayRateOvertimePeriodSurcharge != second.DayRateOvertimePeriodSurcharge ) return false;
            if ( first.EveningNightandWeekendInitialPeriodSurcharge != second.EveningNightandWeekendInitialPeriodSurcharge ) return false;
            if ( first.EveningNightandWeekendOvertimePeriodSurcharge != second.EveningNightandWeekendOvertimePeriodSurcharge ) return false;
            // Lifted comparison on byte?: two nulls are equal, null against any value differs, and
            // two values compare as bytes. Example: null vs 0 returns false from IsMatch, while 1
            // vs 1 continues to the next check.
            if ( first.USAOriginJurisdictionFlag != second.USAOriginJurisdictionFlag ) return false;
            if ( first.CanadaOriginJurisdictionFlag != second.CanadaOriginJurisdictionFlag ) return false;
            if ( first.CarrierAbbreviation != second.CarrierAbbreviation ) return false;
            // Equal ticks with different Kind pass this check. A one-tick difference fails it, so
            // values that went through a store with coarser time precision may no longer match.
            if ( first.EffectiveDate != second.EffectiveDate ) return false;
            // Reached only after every property has been compared and found equal.
            return true;
        }
    }

    /// <summary>
    /// Inherits its behaviour from CommonTableQuery typed on this table's DTOBasic; only the helper
    /// factory below is added here.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call, typed on both DTOBasic and SchemaName, so
        /// each caller gets its own helper and no helper state is shared between callers.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper() => new InstanceTableQuery<DTOBasic, SchemaName>();
    }
}
