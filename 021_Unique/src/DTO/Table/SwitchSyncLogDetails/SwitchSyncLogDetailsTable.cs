/*
 * Maps the SwitchSyncLogDetails table to DTOBasic through both the project's attributes and
 * NPoco's. SchemaDef and SchemaName supply the names, as constants and as optionally
 * table-qualified strings. This table declares no primary key and no GUID column, so DTOBasic
 * implements only IDTOBase and not GUIDField. Compare.IsMatch, Copy and Query.GetHelper follow the
 * same pattern as the sibling tables.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

using NPoco = Unique.Lib.NPoco;
namespace Unique.DTO.Table.SwitchSyncLogDetails
{
    public class SchemaDef 
    {
        public const string TableOrViewName = "SwitchSyncLogDetails";
        public const string FdSwitchSyncLogGUID = "SwitchSyncLogGUID";
        public const string FdTimeofMessage = "Time_of_Message";
        public const string FdDetails = "Details";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSyncLogDetails";
        }
        public string FnSwitchSyncLogGUID(bool includeTableName = false)
        {
          string ret = "SwitchSyncLogGUID";
            if (includeTableName)
            {
              ret = "SwitchSyncLogDetails." + ret;
            }
            return ret;
        }
        /// <summary>
        /// The column is Time_of_Message with underscores, while the property is TimeofMessage.
        /// FnTimeofMessage(true) returns "SwitchSyncLogDetails.Time_of_Message".
        /// </summary>
        public string FnTimeofMessage(bool includeTableName = false)
        {
          string ret = "Time_of_Message";
            if (includeTableName)
            {
              ret = "SwitchSyncLogDetails." + ret;
            }
            return ret;
        }
        public string FnDetails(bool includeTableName = false)
        {
          string ret = "Details";
            if (includeTableName)
            {
              ret = "SwitchSyncLogDetails." + ret;
            }
            return ret;
        }

    }

    /// <summary>
    /// No PrimaryKey attribute is set in either attribute set, so neither mapper is given a key
    /// column for this row type.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]          //TableOrViewName
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase
    {
        [Column(SchemaDef.FdSwitchSyncLogGUID)]
        [NPoco.Column(SchemaDef.FdSwitchSyncLogGUID)]
        public Guid SwitchSyncLogGUID {get; set;}
        [Column(SchemaDef.FdTimeofMessage)]
        [NPoco.Column(SchemaDef.FdTimeofMessage)]
        public DateTime TimeofMessage {get; set;}
        [Column(SchemaDef.FdDetails)]
        [NPoco.Column(SchemaDef.FdDetails)]
        public string Details {get; set;}

        public DTOBasic Copy()
        {
          return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// With no key, all three fields decide a match: the log GUID, the message time compared by
        /// ticks, and the details text compared by content.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.SwitchSyncLogGUID != second.SwitchSyncLogGUID) return false;
            if (first.TimeofMessage != second.TimeofMessage) return false;
            if (first.Details != second.Details) return false;
            return true;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
