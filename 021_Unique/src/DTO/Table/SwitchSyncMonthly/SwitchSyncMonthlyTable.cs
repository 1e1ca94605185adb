/*
 * Maps the SwitchSyncMonthly table to DTOBasic, keyed by GUID, and bundles helpers for naming,
 * copying, comparing and querying its rows. SchemaDef names the table and eight columns as
 * constants that drive both the project's and NPoco's column attributes. SchemaName returns the
 * same names at run time, prefixed with "SwitchSyncMonthly." on request. Besides the key and
 * RequestMainGUID, a row holds one required byte, MonthOption, and five nullable columns, any of
 * which may be left empty. Query.GetHelper pairs DTOBasic with SchemaName for InstanceTableQuery.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

using NPoco = Unique.Lib.NPoco;
namespace Unique.DTO.Table.SwitchSyncMonthly
{
    public class SchemaDef 
    {
        public const string TableOrViewName = "SwitchSyncMonthly";
        public const string FdGUID = "GUID";
        public const string FdRequestMainGUID = "RequestMainGUID";
        public const string FdMonthOption = "MonthOption";
        public const string FdDayOfTheMonth = "DayOfTheMonth";
        public const string FdEveryMonthsOnDayOfTheMonth = "EveryMonthsOnDayOfTheMonth";
        public const string FdNthWeekDay = "NthWeekDay";
        public const string FdDayOfTheWeek = "DayOfTheWeek";
        public const string FdEveryMonthsOnNthDayOfSomeMonth = "EveryMonthsOnNthDayOfSomeMonth";

    }

    /// <summary>
    /// Each method repeats its column string rather than reading SchemaDef, so a column rename has
    /// to be made in both classes.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSyncMonthly";
        }
        public string FnGUID(bool includeTableName = false)
        {
          string ret = "GUID";
            if (includeTableName)
            {
              ret = "SwitchSyncMonthly." + ret;
            }
            return ret;
        }
        public string FnRequestMainGUID(bool includeTableName = false)
        {
          string ret = "RequestMainGUID";
            if (includeTableName)
            {
              ret = "SwitchSyncMonthly." + ret;
            }
            return ret;
        }
        public string FnMonthOption(bool includeTableName = false)
        {
          string ret = "MonthOption";
            if (includeTableName)
            {
              ret = "SwitchSyncMonthly." + ret;
            }
            return ret;
        }
        public string FnDayOfTheMonth(bool includeTableName = false)
        {
          string ret = "DayOfTheMonth";
            if (includeTableName)
            {
              ret = "SwitchSyncMonthly." + ret;
            }
            return ret;
        }
        public string FnEveryMonthsOnDayOfTheMonth(bool includeTableName = false)
        {
          string ret = "EveryMonthsOnDayOfTheMonth";
            if (includeTableName)
            {
              ret = "SwitchSyncMonthly." + ret;
            }
            return ret;
        }
        public string FnNthWeekDay(bool includeTableName = false)
        {
          string ret = "NthWeekDay";
            if (includeTableName)
            {
              ret = "SwitchSyncMonthly." + ret;
            }
            return ret;
        }
        public string FnDayOfTheWeek(bool includeTableName = false)
        {
          string ret = "DayOfTheWeek";
            if (includeTableName)
            {
              ret = "SwitchSyncMonthly." + ret;
            }
            return ret;
        }
        /// <summary>
        /// Returns "EveryMonthsOnNthDayOfSomeMonth", or
        /// "SwitchSyncMonthly.EveryMonthsOnNthDayOfSomeMonth" when includeTableName is true. The
        /// string must match FdEveryMonthsOnNthDayOfSomeMonth, which is written separately.
        /// </summary>
        public string FnEveryMonthsOnNthDayOfSomeMonth(bool includeTableName = false)
        {
          string ret = "EveryMonthsOnNthDayOfSomeMonth";
            if (includeTableName)
            {
              ret = "SwitchSyncMonthly." + ret;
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
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID {get; set;}
        [Column(SchemaDef.FdRequestMainGUID)]
        [NPoco.Column(SchemaDef.FdRequestMainGUID)]
        public Guid RequestMainGUID {get; set;}
        /// <summary>
        /// This is a required byte, so it is never null in the object; its values range from 0 to
        /// 255.
        /// </summary>
        [Column(SchemaDef.FdMonthOption)]
        [NPoco.Column(SchemaDef.FdMonthOption)]
        public byte MonthOption {get; set;}
        /// <summary>
        /// This is a nullable int, so the property can hold null as well as a number, and null is
        /// distinct from 0.
        /// </summary>
        [Column(SchemaDef.FdDayOfTheMonth)]
        [NPoco.Column(SchemaDef.FdDayOfTheMonth)]
        public int? DayOfTheMonth {get; set;}
        [Column(SchemaDef.FdEveryMonthsOnDayOfTheMonth)]
        [NPoco.Column(SchemaDef.FdEveryMonthsOnDayOfTheMonth)]
        public int? EveryMonthsOnDayOfTheMonth {get; set;}
        /// <summary>
        /// This is a nullable byte, ranging from 0 to 255 when set.
        /// </summary>
        [Column(SchemaDef.FdNthWeekDay)]
        [NPoco.Column(SchemaDef.FdNthWeekDay)]
        public byte? NthWeekDay {get; set;}
        [Column(SchemaDef.FdDayOfTheWeek)]
        [NPoco.Column(SchemaDef.FdDayOfTheWeek)]
        public byte? DayOfTheWeek {get; set;}
        [Column(SchemaDef.FdEveryMonthsOnNthDayOfSomeMonth)]
        [NPoco.Column(SchemaDef.FdEveryMonthsOnNthDayOfSomeMonth)]
        public int? EveryMonthsOnNthDayOfSomeMonth {get; set;}

        /// <summary>
        /// Shallow copy. The nullable members are value types and are copied by value, so the clone
        /// is independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
          return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Nullable fields use lifted comparison: null equals null, and null differs from any
        /// value. So DayOfTheMonth 15 against null returns false, while null against null passes on
        /// to the next check. The first differing field ends the check, and null arguments are not
        /// guarded.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.RequestMainGUID != second.RequestMainGUID) return false;
            if (first.MonthOption != second.MonthOption) return false;
            if (first.DayOfTheMonth != second.DayOfTheMonth) return false;
            if (first.EveryMonthsOnDayOfTheMonth != second.EveryMonthsOnDayOfTheMonth) return false;
            if (first.NthWeekDay != second.NthWeekDay) return false;
            if (first.DayOfTheWeek != second.DayOfTheWeek) return false;
            if (first.EveryMonthsOnNthDayOfSomeMonth != second.EveryMonthsOnNthDayOfSomeMonth) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a fresh InstanceTableQuery on each call, typed on DTOBasic and SchemaName from
        /// this namespace.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
