/*
 * Maps the CollectSession table. Each row links a collect source and a collect location, and holds
 * the collecting process's name and version, a start date and an optional end date. SchemaDef
 * holds the names, and SchemaName returns them bare or table-qualified. DTOBasic mirrors a row,
 * Compare checks two rows for equal values, and Query hands out a helper typed with DTOBasic and
 * SchemaName. Every attribute in DTOBasic reads its name from SchemaDef, so renaming a column
 * takes one edit there.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CollectSession
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectSession";
        public const string FdGUID = "GUID";
        public const string FdCollectSourceGUID = "CollectSourceGUID";
        /// <summary>
        /// CollectLocationPreference uses the same column text, so in a statement joining the two,
        /// use the table-qualified form to tell them apart.
        /// </summary>
        public const string FdCollectLocationGUID = "CollectLocationGUID";
        public const string FdCollectionProcessName = "Collection_Process_Name";
        public const string FdCollectionProcessVersion = "Collection_Process_Version";
        public const string FdSessionStartDate = "Session_Start_Date";
        public const string FdSessionEndDate = "Session_End_Date";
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
        /// FnCollectLocationGUID(true) returns "CollectSession.CollectLocationGUID", which keeps it
        /// distinct from "CollectLocationPreference.CollectLocationGUID".
        /// </summary>
        public string FnCollectLocationGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdCollectLocationGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnCollectionProcessName(bool includeTableName = false)
        {
            string inner = SchemaDef.FdCollectionProcessName;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnCollectionProcessVersion(bool includeTableName = false)
        {
            string inner = SchemaDef.FdCollectionProcessVersion;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnSessionStartDate(bool includeTableName = false)
        {
            string inner = SchemaDef.FdSessionStartDate;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnSessionEndDate(bool includeTableName = false)
        {
            string inner = SchemaDef.FdSessionEndDate;
            
            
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
        [Column(SchemaDef.FdCollectSourceGUID)]
        [NPoco.Column(SchemaDef.FdCollectSourceGUID)]
        public Guid CollectSourceGUID { get; set; }
        /// <summary>
        /// This property is plain Guid and cannot be null, unlike CollectLocationPreference's
        /// CollectLocationGUID, which is Guid?.
        /// </summary>
        [Column(SchemaDef.FdCollectLocationGUID)]
        [NPoco.Column(SchemaDef.FdCollectLocationGUID)]
        public Guid CollectLocationGUID { get; set; }
        /// <summary>
        /// Both process fields are strings and may be null. Copy shares the same instances, which
        /// string immutability makes harmless.
        /// </summary>
        [Column(SchemaDef.FdCollectionProcessName)]
        [NPoco.Column(SchemaDef.FdCollectionProcessName)]
        public string CollectionProcessName { get; set; }
        [Column(SchemaDef.FdCollectionProcessVersion)]
        [NPoco.Column(SchemaDef.FdCollectionProcessVersion)]
        public string CollectionProcessVersion { get; set; }
        [Column(SchemaDef.FdSessionStartDate)]
        [NPoco.Column(SchemaDef.FdSessionStartDate)]
        public DateTime SessionStartDate { get; set; }
        /// <summary>
        /// SessionEndDate is DateTime?, the only optional date in the row: it can be null, while
        /// SessionStartDate always holds a value.
        /// </summary>
        [Column(SchemaDef.FdSessionEndDate)]
        [NPoco.Column(SchemaDef.FdSessionEndDate)]
        public DateTime? SessionEndDate { get; set; }
        
        
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }







    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field. The string fields use ordinal,
        /// case-sensitive comparison, and two nulls match. SessionEndDate uses lifted DateTime?
        /// comparison, so two nulls match and null against a date does not. DateTime comparison
        /// looks only at ticks, not Kind. A null argument throws NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CollectSourceGUID != second.CollectSourceGUID)
                return false;
            if (first.CollectLocationGUID != second.CollectLocationGUID)
                return false;
            if (first.CollectionProcessName != second.CollectionProcessName)
                return false;
            if (first.CollectionProcessVersion != second.CollectionProcessVersion)
                return false;
            if (first.SessionStartDate != second.SessionStartDate)
                return false;
            if (first.SessionEndDate != second.SessionEndDate)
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
