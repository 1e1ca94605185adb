/*
 * Maps the SwitchSyncImportLog table to DTOBasic and wraps it with name, comparison, copy and
 * query helpers. Two column names differ from their property names: the DateTime property maps to
 * the Date_Time column and UserName maps to User_Name. SQL built by hand must therefore use the
 * SchemaDef or SchemaName strings, not the property names. SchemaName gives those strings at run
 * time, optionally table-qualified, and Query.GetHelper hands DTOBasic and SchemaName to
 * InstanceTableQuery.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

using NPoco = Unique.Lib.NPoco;
namespace Unique.DTO.Table.SwitchSyncImportLog
{
    public class SchemaDef 
    {
        public const string TableOrViewName = "SwitchSyncImportLog";
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdSyncType = "SyncType";
        public const string FdDateTime = "Date_Time";
        public const string FdUserName = "User_Name";
        public const string FdDataImported = "DataImported";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSyncImportLog";
        }
        public string FnGUID(bool includeTableName = false)
        {
          string ret = "GUID";
            if (includeTableName)
            {
              ret = "SwitchSyncImportLog." + ret;
            }
            return ret;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {
          string ret = "SwitchGUID";
            if (includeTableName)
            {
              ret = "SwitchSyncImportLog." + ret;
            }
            return ret;
        }
        public string FnSyncType(bool includeTableName = false)
        {
          string ret = "SyncType";
            if (includeTableName)
            {
              ret = "SwitchSyncImportLog." + ret;
            }
            return ret;
        }
        /// <summary>
        /// Returns "Date_Time", or "SwitchSyncImportLog.Date_Time" when includeTableName is true,
        /// matching FdDateTime rather than the DateTime property name.
        /// </summary>
        public string FnDateTime(bool includeTableName = false)
        {
          string ret = "Date_Time";
            if (includeTableName)
            {
              ret = "SwitchSyncImportLog." + ret;
            }
            return ret;
        }
        public string FnUserName(bool includeTableName = false)
        {
          string ret = "User_Name";
            if (includeTableName)
            {
              ret = "SwitchSyncImportLog." + ret;
            }
            return ret;
        }
        public string FnDataImported(bool includeTableName = false)
        {
          string ret = "DataImported";
            if (includeTableName)
            {
              ret = "SwitchSyncImportLog." + ret;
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
        [Column(SchemaDef.FdSwitchGUID)]
        [NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID {get; set;}
        /// <summary>
        /// Stored as a single byte, so it holds values from 0 to 255.
        /// </summary>
        [Column(SchemaDef.FdSyncType)]
        [NPoco.Column(SchemaDef.FdSyncType)]
        public byte SyncType {get; set;}
        /// <summary>
        /// This property is non-nullable, so an object created in code without setting it holds
        /// default(DateTime).
        /// </summary>
        [Column(SchemaDef.FdDateTime)]
        [NPoco.Column(SchemaDef.FdDateTime)]
        public DateTime DateTime {get; set;}
        [Column(SchemaDef.FdUserName)]
        [NPoco.Column(SchemaDef.FdUserName)]
        public string UserName {get; set;}
        [Column(SchemaDef.FdDataImported)]
        [NPoco.Column(SchemaDef.FdDataImported)]
        public string DataImported {get; set;}

        /// <summary>
        /// Shallow copy via MemberwiseClone. The members are value types and strings, so changing
        /// the copy leaves the original untouched.
        /// </summary>
        public DTOBasic Copy()
        {
          return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// DateTime equality compares ticks only and ignores Kind, so a UTC value and a local value
        /// with the same ticks count as equal, while values one tick apart do not. Strings compare
        /// by content and are case-sensitive, with null equal to null. Null arguments are not
        /// checked.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.SyncType != second.SyncType) return false;
            if (first.DateTime != second.DateTime) return false;
            if (first.UserName != second.UserName) return false;
            if (first.DataImported != second.DataImported) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Each call builds a new InstanceTableQuery typed on this namespace's DTOBasic and
        /// SchemaName.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
