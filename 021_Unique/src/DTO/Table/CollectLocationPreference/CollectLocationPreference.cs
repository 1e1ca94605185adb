/*
 * Maps the CollectLocationPreference table for data access. SchemaDef names the table and columns,
 * and SchemaName hands those names out, optionally table-qualified. DTOBasic carries one row,
 * Compare tests two rows field by field, and Query ties the row type to the shared table-query
 * base. DTOBasic's attributes, from both the project's reflection namespace and the aliased NPoco
 * namespace, all take their text from SchemaDef, so one constant drives both mappings. GetHelper
 * passes DTOBasic and SchemaName as the two type arguments of InstanceTableQuery.
 */
using System;
using NPoco = Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.CollectLocationPreference
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CollectLocationPreference";
        public const string FdGUID = "GUID";
        /// <summary>
        /// In DTOBasic this column maps to a Guid?, so a row can carry no value here.
        /// </summary>
        public const string FdCollectLocationGUID = "CollectLocationGUID";
        public const string FdLocationCheckInInterval = "Location_Check_In_Interval";
        public const string FdLocationIntervalType = "Location_Interval_Type";
        public const string FdLocationCheckInGracePeriod = "Location_Check_In_Grace_Period";
        public const string FdLocationGracePeriodIntervalType = "Location_Grace_Period_Interval_Type";
    }

    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID(true) returns "CollectLocationPreference.GUID". With the default false it returns
        /// "GUID", the same text the CollectLocation SchemaName gives. Use the qualified form when
        /// both tables appear in one statement.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnCollectLocationGUID(bool includeTableName = false)
        {
            string inner = SchemaDef.FdCollectLocationGUID;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationCheckInInterval(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationCheckInInterval;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationIntervalType(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationIntervalType;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationCheckInGracePeriod(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationCheckInGracePeriod;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }

        public string FnLocationGracePeriodIntervalType(bool includeTableName = false)
        {
            string inner = SchemaDef.FdLocationGracePeriodIntervalType;
            
            
            if (includeTableName == true)
            {
                inner = SchemaDef.TableOrViewName + "." + inner;
            }

            return inner;
        }
    }

    /// <summary>
    /// Serializable lets the runtime serializer handle rows. ExplicitColumns makes NPoco map only
    /// properties marked with NPoco.Column, so a property added without that attribute is neither
    /// read nor written by it.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName(SchemaDef.TableOrViewName)]
    [NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The key is marked with the project's PrimaryKey attribute here and with NPoco.PrimaryKey
        /// at class level. Both name the GUID column through SchemaDef.FdGUID.
        /// </summary>
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }
        [Column(SchemaDef.FdCollectLocationGUID)]
        [NPoco.Column(SchemaDef.FdCollectLocationGUID)]
        public Guid? CollectLocationGUID { get; set; }
        /// <summary>
        /// The four settings are byte, so each holds only 0 to 255.
        /// </summary>
        [Column(SchemaDef.FdLocationCheckInInterval)]
        [NPoco.Column(SchemaDef.FdLocationCheckInInterval)]
        public byte LocationCheckInInterval { get; set; }
        [Column(SchemaDef.FdLocationIntervalType)]
        [NPoco.Column(SchemaDef.FdLocationIntervalType)]
        public byte LocationIntervalType { get; set; }
        [Column(SchemaDef.FdLocationCheckInGracePeriod)]
        [NPoco.Column(SchemaDef.FdLocationCheckInGracePeriod)]
        public byte LocationCheckInGracePeriod { get; set; }
        [Column(SchemaDef.FdLocationGracePeriodIntervalType)]
        [NPoco.Column(SchemaDef.FdLocationGracePeriodIntervalType)]
        public byte LocationGracePeriodIntervalType { get; set; }
        
        
        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type or a nullable
        /// value type, so the copy shares nothing with the original and can be edited freely.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }







    public class Compare
    {
        /// <summary>
        /// Returns false at the first differing field and true only when all six match.
        /// CollectLocationGUID uses the lifted Guid? comparison: two nulls count as equal, and null
        /// against a value does not. Passing a null DTOBasic throws NullReferenceException when its
        /// GUID is read.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)
                return false;
            if (first.CollectLocationGUID != second.CollectLocationGUID)
                return false;
            if (first.LocationCheckInInterval != second.LocationCheckInInterval)
                return false;
            if (first.LocationIntervalType != second.LocationIntervalType)
                return false;
            if (first.LocationCheckInGracePeriod != second.LocationCheckInGracePeriod)
                return false;
            if (first.LocationGracePeriodIntervalType != second.LocationGracePeriodIntervalType)
                return false;
            
            return true;
        }
    }


    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new InstanceTableQuery on every call, typed with this namespace's DTOBasic and
        /// SchemaName; nothing is cached.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }






}
