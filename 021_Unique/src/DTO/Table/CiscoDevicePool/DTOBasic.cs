using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CiscoDevicePool
{
    /// <summary>
    /// CiscoDevicePool
    /// 
    /// In order to set Table/View: Get/Save/Delete/Exist, to set proper annotation: [TableOrView("Table/View Name")]
    /// In order to easily use NPoco API against DB, DTO  set explicit column with table column name annotations and [ExplicitColumns]
    ///     Column name: [Column("Column name") ] 
    ///     [ExplicitColumns]
    /// In case of Compare/Exist,GetByFieldName, to set primary key,[Primarykey("primary key")]
    /// To present column and table/view names, set SchemaDef class 
    /// </summary>

    #region SchemaDef
    public class SchemaDef
    {
        /// <summary>
        /// Must equal the TableOrView and TableName attributes on DTOBasic. Because this is const,
        /// callers in other assemblies need a rebuild after a change.
        /// </summary>
        public const string TableOrViewName = "CiscoDevicePool";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// The lower-case "in" is the stored column spelling and matches the Column attribute. The
        /// property is spelled IncludeinSync.
        /// </summary>
        public const string FdIncludeinSync = "Include_in_Sync";
        public const string FdDevicePoolJSON = "DevicePoolJSON";
        public const string FdDevicePool = "Device_Pool";
    }
    #endregion

    #region SchemaName
    /// <summary>
    /// Instance column-name helpers passed as the second type argument of InstanceTableQuery in
    /// GetHelper.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        public string FnGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdGUID;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdGUID;
            }

            return output;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdSwitchGUID;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdSwitchGUID;
            }

            return output;
        }

        public string FnIncludeinSync(bool includeTableName = false)
        {
            var output = SchemaDef.FdIncludeinSync;

            if (includeTableName == true)
            {
                // Example: FnIncludeinSync(true) returns "CiscoDevicePool.Include_in_Sync". It is
                // a plain dot join with no quoting.
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdIncludeinSync;
            }

            return output;
        }

        public string FnDevicePoolJSON(bool includeTableName = false)
        {
            var output = SchemaDef.FdDevicePoolJSON;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdDevicePoolJSON;
            }

            return output;
        }

        public string FnDevicePool(bool includeTableName = false)
        {
            var output = SchemaDef.FdDevicePool;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdDevicePool;
            }

            return output;
        }
    }
    #endregion

    #region DTOBasic
    /// <summary>
    /// IncludeinSync is a non-nullable bool, so a DTOBasic created in code without setting it holds
    /// false.
    /// </summary>
    [Serializable]
    [TableOrView("CiscoDevicePool")]
    [TableName("CiscoDevicePool")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic:IDTOBase,GUIDField
    {
        #region ValueField
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }
        //------------------------------------------
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")]
        public Guid SwitchGUID { get; set; }
        //------------------------------------------
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Include_in_Sync")]
        [Unique.Lib.NPoco.Column("Include_in_Sync")]
        public bool IncludeinSync { get; set; }
        //------------------------------------------
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DevicePoolJSON")]
        [Unique.Lib.NPoco.Column("DevicePoolJSON")]
        public string DevicePoolJSON { get; set; }
        //------------------------------------------
        /// <summary>
        /// null is not allowed
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Device_Pool")]
        [Unique.Lib.NPoco.Column("Device_Pool")]
        public string DevicePool { get; set; }

        #endregion

        /// <summary>
        /// The copy shares DevicePoolJSON and DevicePool with the original. Strings are immutable,
        /// so reassigning either on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
    #endregion

    #region Compare

    public class Compare
    {
        /// <summary>
        /// Both arguments must be non-null, or the first property read throws
        /// NullReferenceException.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.IncludeinSync != second.IncludeinSync) return false;
            // The JSON is compared as raw text, not parsed. The same content with different
            // whitespace or key order counts as a mismatch.
            if (first.DevicePoolJSON != second.DevicePoolJSON) return false;
            if (first.DevicePool != second.DevicePool) return false;


            // Every column must be checked above, or rows that differ in an unchecked column will
            // be reported as matching.
            return true;
        }
    }

    #endregion

    #region Query NO Schema
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// To support instance Table Query
        /// var Q = Query.GetHelper();
        /// EX) To support instance object field, Query.GetType (commend executor,data command) ,Query.instanceData (instance fields for commad executor)
        /// var Q = Query.GetHelper(), Dim p As Query.GetType=Q.instanceData , e As Query.GetType.instanceData = Q.instanceData.instanceData
        /// </summary>
        /// <returns></returns>
        /// <remarks></remarks>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // A new helper is returned on each call.
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion
}
