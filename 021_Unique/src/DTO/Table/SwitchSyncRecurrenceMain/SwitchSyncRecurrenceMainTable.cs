/*
 * Maps the SwitchSyncRecurrenceMain table to DTOBasic, keyed by GUID and linked through
 * SwitchSyncProjectGUID. It comes with the usual helpers: SchemaDef constants for attribute
 * arguments, SchemaName for run-time and table-qualified names, Copy, Compare.IsMatch and
 * Query.GetHelper. StartTime, StartDate and EndDateValue are held as strings rather than date or
 * time types, so this class does no parsing or validation of them. Whatever text the columns hold
 * is carried as is.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

using NPoco = Unique.Lib.NPoco;
namespace Unique.DTO.Table.SwitchSyncRecurrenceMain
{
    public class SchemaDef 
    {
        public const string TableOrViewName = "SwitchSyncRecurrenceMain";
        public const string FdGUID = "GUID";
        public const string FdStartTime = "StartTime";
        public const string FdRecurrencePattern = "RecurrencePattern";
        public const string FdStartDate = "StartDate";
        public const string FdEndDateType = "EndDateType";
        public const string FdEndDateValue = "EndDateValue";
        public const string FdSwitchSyncProjectGUID = "SwitchSyncProjectGUID";

    }

    /// <summary>
    /// Returns the same names as SchemaDef through instance methods, so SchemaName can be supplied
    /// as the second type argument of InstanceTableQuery in GetHelper.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSyncRecurrenceMain";
        }
        public string FnGUID(bool includeTableName = false)
        {
          string ret = "GUID";
            if (includeTableName)
            {
              ret = "SwitchSyncRecurrenceMain." + ret;
            }
            return ret;
        }
        /// <summary>
        /// FnStartTime(true) returns "SwitchSyncRecurrenceMain.StartTime", while FnStartTime() or
        /// FnStartTime(false) returns just "StartTime".
        /// </summary>
        public string FnStartTime(bool includeTableName = false)
        {
          string ret = "StartTime";
            if (includeTableName)
            {
              ret = "SwitchSyncRecurrenceMain." + ret;
            }
            return ret;
        }
        public string FnRecurrencePattern(bool includeTableName = false)
        {
          string ret = "RecurrencePattern";
            if (includeTableName)
            {
              ret = "SwitchSyncRecurrenceMain." + ret;
            }
            return ret;
        }
        public string FnStartDate(bool includeTableName = false)
        {
          string ret = "StartDate";
            if (includeTableName)
            {
              ret = "SwitchSyncRecurrenceMain." + ret;
            }
            return ret;
        }
        public string FnEndDateType(bool includeTableName = false)
        {
          string ret = "EndDateType";
            if (includeTableName)
            {
              ret = "SwitchSyncRecurrenceMain." + ret;
            }
            return ret;
        }
        public string FnEndDateValue(bool includeTableName = false)
        {
          string ret = "EndDateValue";
            if (includeTableName)
            {
              ret = "SwitchSyncRecurrenceMain." + ret;
            }
            return ret;
        }
        public string FnSwitchSyncProjectGUID(bool includeTableName = false)
        {
          string ret = "SwitchSyncProjectGUID";
            if (includeTableName)
            {
              ret = "SwitchSyncRecurrenceMain." + ret;
            }
            return ret;
        }

    }

    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]          //TableOrViewName
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// This is the key column for both mappers: the project's PrimaryKey attribute here and
        /// NPoco.PrimaryKey on the class.
        /// </summary>
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID {get; set;}
        /// <summary>
        /// This is text, not a time type, so "9:00" and "09:00" are different values to this class
        /// and to IsMatch.
        /// </summary>
        [Column(SchemaDef.FdStartTime)]
        [NPoco.Column(SchemaDef.FdStartTime)]
        public string StartTime {get; set;}
        [Column(SchemaDef.FdRecurrencePattern)]
        [NPoco.Column(SchemaDef.FdRecurrencePattern)]
        public string RecurrencePattern {get; set;}
        [Column(SchemaDef.FdStartDate)]
        [NPoco.Column(SchemaDef.FdStartDate)]
        public string StartDate {get; set;}
        /// <summary>
        /// This is a required byte, 0 to 255, and the only column that is neither a Guid nor a
        /// string.
        /// </summary>
        [Column(SchemaDef.FdEndDateType)]
        [NPoco.Column(SchemaDef.FdEndDateType)]
        public byte EndDateType {get; set;}
        /// <summary>
        /// This is a string like StartDate, so its format is left to whoever writes the row.
        /// </summary>
        [Column(SchemaDef.FdEndDateValue)]
        [NPoco.Column(SchemaDef.FdEndDateValue)]
        public string EndDateValue {get; set;}
        [Column(SchemaDef.FdSwitchSyncProjectGUID)]
        [NPoco.Column(SchemaDef.FdSwitchSyncProjectGUID)]
        public Guid SwitchSyncProjectGUID {get; set;}

        /// <summary>
        /// MemberwiseClone is enough for an independent copy here because every member is a Guid, a
        /// byte or an immutable string.
        /// </summary>
        public DTOBasic Copy()
        {
          return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// String fields compare ordinally and are case-sensitive. So equal dates or times written
        /// differently, or with trailing spaces, fail to match, and null matches only null.
        /// Arguments are read without null checks.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.StartTime != second.StartTime) return false;
            if (first.RecurrencePattern != second.RecurrencePattern) return false;
            if (first.StartDate != second.StartDate) return false;
            if (first.EndDateType != second.EndDateType) return false;
            if (first.EndDateValue != second.EndDateValue) return false;
            if (first.SwitchSyncProjectGUID != second.SwitchSyncProjectGUID) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Returns a new InstanceTableQuery per call, typed on this namespace's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
