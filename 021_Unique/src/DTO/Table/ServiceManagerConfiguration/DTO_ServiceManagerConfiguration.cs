/*
 * Describes the service manager configuration table: SchemaDef names the table and twelve columns,
 * SchemaName returns those names with an optional table prefix, and DTOBasic holds one row, mapped
 * through both the project's and NPoco's column attributes from the same constants. Copy is the
 * only method the row type has, and most scheduling values are nullable so an unset column reads
 * back as null.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.ServiceManagerConfiguration
{
    /// <summary>
    /// Each constant is used both by the attributes on DTOBasic and by SchemaName, so it must match
    /// the database column exactly.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "ServiceManagerConfiguration";
        public const string FdGUID = "GUID";
        public const string FdServiceActionName = "Service_Action_Name";
        public const string FdStartupType = "Startup_Type";
        public const string FdStartWaitTimeSec = "Start_Wait_Time_Sec";
        public const string FdCyclePeriodSec = "Cycle_Period_Sec";
        public const string FdStartTime = "Start_Time";
        public const string FdStartTimeHourlyVariance = "Start_Time_Hourly_Variance";
        public const string FdWeeklyStartDay = "Weekly_Start_Day";
        public const string FdMonthlyStartDay = "Monthly_Start_Day";
        public const string FdNotificationLevel = "Notification_Level";
        public const string FdDisabled = "Disabled";
        public const string FdEventTypeGUID = "EventTypeGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName() { return SchemaDef.TableOrViewName; }
        /// <summary>
        /// FnStartTime(true) would give "ServiceManagerConfiguration.Start_Time" and FnStartTime()
        /// gives "Start_Time"; every Fn method follows this pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdGUID; }
        public string FnServiceActionName(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdServiceActionName; }
        public string FnStartupType(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdStartupType; }
        public string FnStartWaitTimeSec(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdStartWaitTimeSec; }
        public string FnCyclePeriodSec(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdCyclePeriodSec; }
        public string FnStartTime(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdStartTime; }
        public string FnStartTimeHourlyVariance(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdStartTimeHourlyVariance; }
        public string FnWeeklyStartDay(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdWeeklyStartDay; }
        public string FnMonthlyStartDay(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdMonthlyStartDay; }
        public string FnNotificationLevel(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdNotificationLevel; }
        public string FnDisabled(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdDisabled; }
        public string FnEventTypeGUID(bool includeTableName = false) { return (includeTableName ? SchemaDef.TableOrViewName + "." : "") + SchemaDef.FdEventTypeGUID; }
    }

    [NPoco.ExplicitColumns]
    [Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Attributes listed in one bracket separated by commas behave the same as separate
        /// brackets, so the mixed styles below map identically.
        /// </summary>
        [PrimaryKey, 
        Column(SchemaDef.FdGUID), 
        NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        
        [Column(SchemaDef.FdServiceActionName), 
        NPoco.Column(SchemaDef.FdServiceActionName)]
        public string ServiceActionName { get; set; }
        
        /// <summary>
        /// StartupType and NotificationLevel are non-nullable bytes, so a new instance starts them
        /// at 0 and no enum limits their values.
        /// </summary>
        [Column(SchemaDef.FdStartupType)]
        [NPoco.Column(SchemaDef.FdStartupType)]
        public byte StartupType { get; set; }
        
        /// <summary>
        /// Wait time and cycle period are nullable ints, so null is kept apart from 0; nothing in
        /// this class checks for negative values.
        /// </summary>
        [Column(SchemaDef.FdStartWaitTimeSec)]
        [NPoco.Column(SchemaDef.FdStartWaitTimeSec)]
        public int? StartWaitTimeSec { get; set; }
        
        [Column(SchemaDef.FdCyclePeriodSec)]
        [NPoco.Column(SchemaDef.FdCyclePeriodSec)]
        public int? CyclePeriodSec { get; set; }
        
        /// <summary>
        /// Held as a string, so no time format is checked when it is assigned or read.
        /// </summary>
        [Column(SchemaDef.FdStartTime), 
        NPoco.Column(SchemaDef.FdStartTime)]
        public string StartTime { get; set; }
        
        /// <summary>
        /// The variance and the weekly and monthly start days are nullable bytes with no range
        /// check in this class; null or any value from 0 to 255 is stored as given.
        /// </summary>
        [Column(SchemaDef.FdStartTimeHourlyVariance)]
        [NPoco.Column(SchemaDef.FdStartTimeHourlyVariance)]
        public byte? StartTimeHourlyVariance { get; set; }
        
        [Column(SchemaDef.FdWeeklyStartDay)]
        [NPoco.Column(SchemaDef.FdWeeklyStartDay)]
        public byte? WeeklyStartDay { get; set; }
        
        [Column(SchemaDef.FdMonthlyStartDay)]
        [NPoco.Column(SchemaDef.FdMonthlyStartDay)]
        public byte? MonthlyStartDay { get; set; }
        
        [Column(SchemaDef.FdNotificationLevel)]
        [NPoco.Column(SchemaDef.FdNotificationLevel)]
        public byte NotificationLevel { get; set; }
        
        /// <summary>
        /// bool? has three states, so null is distinct from false and readers must decide what an
        /// unset value means.
        /// </summary>
        [Column(SchemaDef.FdDisabled), 
        NPoco.Column(SchemaDef.FdDisabled)]
        public bool? Disabled { get; set; }
        
        /// <summary>
        /// Nullable, so a row may carry no event type; null stays distinct from Guid.Empty.
        /// </summary>
        [Column(SchemaDef.FdEventTypeGUID), 
        NPoco.Column(SchemaDef.FdEventTypeGUID)]
        public Guid? EventTypeGUID { get; set; }
        

        /// <summary>
        /// Shallow copy suffices because every field is a value type, a nullable value type or an
        /// immutable string.
        /// </summary>
        public DTOBasic Copy()
        {
	        return (DTOBasic)MemberwiseClone();
        }
    }
}
