/*
 * Maps the CollectSourcePreference table. Each row holds byte-sized settings (an erase interval,
 * its interval type and a preferred block start option) tied to an optional CollectSourceGUID.
 * SchemaDef holds the names, and SchemaName returns them bare or table-qualified. DTOBasic mirrors
 * a row under both project and NPoco attributes. Compare tests two rows value by value, and Query
 * gives a typed helper over DTOBasic and SchemaName.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CollectSourcePreference
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectSourcePreference";
        public const string FdGUID = "GUID";
        /// <summary>
        /// CollectMatchAssoc and CollectSession use the same column text, but here DTOBasic maps it
        /// to Guid?, so this table's value may be null.
        /// </summary>
        public const string FdCollectSourceGUID = "CollectSourceGUID";
        public const string FdEraseOldDataInterval = "Erase_Old_Data_Interval";
        public const string FdEraseIntervalType = "Erase_Interval_Type";
        public const string FdPreferredBlockStartOption = "Preferred_Block_Start_Option";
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
        /// FnEraseOldDataInterval(true) returns "CollectSourcePreference.Erase_Old_Data_Interval";
        /// with false it returns "Erase_Old_Data_Interval".
        /// </summary>
        public string FnEraseOldDataInterval(bool includeTableName = false)
        {
            string inner = SchemaDef.FdEraseOldDataInterval;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnEraseIntervalType(bool includeTableName = false)
        {
            string inner = SchemaDef.FdEraseIntervalType;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnPreferredBlockStartOption(bool includeTableName = false)
        {
            string inner = SchemaDef.FdPreferredBlockStartOption;
            
            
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
        public Guid? CollectSourceGUID { get; set; }
        /// <summary>
        /// The three settings are byte, each holding only 0 to 255.
        /// </summary>
        [Column(SchemaDef.FdEraseOldDataInterval)]
        [NPoco.Column(SchemaDef.FdEraseOldDataInterval)]
        public byte EraseOldDataInterval { get; set; }
        [Column(SchemaDef.FdEraseIntervalType)]
        [NPoco.Column(SchemaDef.FdEraseIntervalType)]
        public byte EraseIntervalType { get; set; }
        [Column(SchemaDef.FdPreferredBlockStartOption)]
        [NPoco.Column(SchemaDef.FdPreferredBlockStartOption)]
        public byte PreferredBlockStartOption { get; set; }
        
        
        /// <summary>
        /// Shallow copy; every property is a value type or a nullable value type, so the copy is
        /// independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }







    public class Compare
    {
        /// <summary>
        /// Returns false at the first mismatch among the five fields. CollectSourceGUID compares as
        /// Guid?: null equals null, and null never equals a Guid value. A null argument throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CollectSourceGUID != second.CollectSourceGUID)
                return false;
            if (first.EraseOldDataInterval != second.EraseOldDataInterval)
                return false;
            if (first.EraseIntervalType != second.EraseIntervalType)
                return false;
            if (first.PreferredBlockStartOption != second.PreferredBlockStartOption)
                return false;
            
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on each call; no instance is shared between callers.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }






}
