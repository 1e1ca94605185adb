/*
 * Maps the CollectMatchAssoc table, whose rows hold their own GUID key plus two Guid columns,
 * CollectSourceGUID and MatchSourceGUID. SchemaDef names them, and SchemaName returns the names
 * with optional table qualification. DTOBasic carries one row, with column attributes drawn from
 * SchemaDef. Compare checks two rows for equal values, and Query links the row type to the shared
 * query base.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CollectMatchAssoc
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectMatchAssoc";
        public const string FdGUID = "GUID";
        public const string FdCollectSourceGUID = "CollectSourceGUID";
        public const string FdMatchSourceGUID = "MatchSourceGUID";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnCollectSourceGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdCollectSourceGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        /// <summary>
        /// FnMatchSourceGUID(true) returns "CollectMatchAssoc.MatchSourceGUID"; without the
        /// argument it returns "MatchSourceGUID".
        /// </summary>
        public string FnMatchSourceGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdMatchSourceGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }
    }

    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        /// <summary>
        /// Both link columns are plain Guid, not Guid?, so these properties can never be null.
        /// </summary>
        [Column(SchemaDef.FdCollectSourceGUID)]
        [NPoco.Column(SchemaDef.FdCollectSourceGUID)]
        public Guid CollectSourceGUID { get; set; }
        [Column(SchemaDef.FdMatchSourceGUID)]
        [NPoco.Column(SchemaDef.FdMatchSourceGUID)]
        public Guid MatchSourceGUID { get; set; }
        
        
        /// <summary>
        /// Shallow copy; all three properties are Guid values, so the copy is fully independent of
        /// the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }







    public class Compare
    {
        /// <summary>
        /// Compares the three Guids in order and returns false at the first mismatch. A null
        /// argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CollectSourceGUID != second.CollectSourceGUID)
                return false;
            if (first.MatchSourceGUID != second.MatchSourceGUID)
                return false;
            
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
