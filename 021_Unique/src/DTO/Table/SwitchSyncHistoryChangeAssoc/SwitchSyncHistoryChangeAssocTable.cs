/*
 * Maps the SwitchSyncHistoryChangeAssoc table, a row of three Guid columns keyed by GUID, to
 * DTOBasic under both the project's attributes and NPoco's. SchemaDef supplies the names as
 * constants for attribute arguments. SchemaName returns them at run time with an optional
 * "SwitchSyncHistoryChangeAssoc." prefix. Compare.IsMatch tests two rows for equal values, and
 * Query.GetHelper builds an InstanceTableQuery over DTOBasic and SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.Root.DAOCore;

using NPoco = Unique.Lib.NPoco;
namespace Unique.DTO.Table.SwitchSyncHistoryChangeAssoc
{
    public class SchemaDef 
    {
        public const string TableOrViewName = "SwitchSyncHistoryChangeAssoc";
        public const string FdGUID = "GUID";
        public const string FdSystemDataChangeGUID = "SystemDataChangeGUID";
        public const string FdSwitchSyncHistoryGUID = "SwitchSyncHistoryGUID";

    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "SwitchSyncHistoryChangeAssoc";
        }
        public string FnGUID(bool includeTableName = false)
        {
          string ret = "GUID";
            if (includeTableName)
            {
              ret = "SwitchSyncHistoryChangeAssoc." + ret;
            }
            return ret;
        }
        public string FnSystemDataChangeGUID(bool includeTableName = false)
        {
          string ret = "SystemDataChangeGUID";
            if (includeTableName)
            {
              ret = "SwitchSyncHistoryChangeAssoc." + ret;
            }
            return ret;
        }
        /// <summary>
        /// For example, FnSwitchSyncHistoryGUID(true) returns
        /// "SwitchSyncHistoryChangeAssoc.SwitchSyncHistoryGUID", which stays unambiguous when
        /// joined tables share a column name.
        /// </summary>
        public string FnSwitchSyncHistoryGUID(bool includeTableName = false)
        {
          string ret = "SwitchSyncHistoryGUID";
            if (includeTableName)
            {
              ret = "SwitchSyncHistoryChangeAssoc." + ret;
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
        /// This is the key column for both mappers, through the project's PrimaryKey attribute here
        /// and NPoco's PrimaryKey on the class.
        /// </summary>
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID {get; set;}
        [Column(SchemaDef.FdSystemDataChangeGUID)]
        [NPoco.Column(SchemaDef.FdSystemDataChangeGUID)]
        public Guid SystemDataChangeGUID {get; set;}
        [Column(SchemaDef.FdSwitchSyncHistoryGUID)]
        [NPoco.Column(SchemaDef.FdSwitchSyncHistoryGUID)]
        public Guid SwitchSyncHistoryGUID {get; set;}

        /// <summary>
        /// All members are Guid values, so this shallow MemberwiseClone yields a fully independent
        /// row.
        /// </summary>
        public DTOBasic Copy()
        {
          return (DTOBasic)this.MemberwiseClone();
        }
    }

    public class Compare
    {
        /// <summary>
        /// Guids compare by value, so two rows match only when all three identifiers are equal. A
        /// null argument throws NullReferenceException on the first read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SystemDataChangeGUID != second.SystemDataChangeGUID) return false;
            if (first.SwitchSyncHistoryGUID != second.SwitchSyncHistoryGUID) return false;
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
