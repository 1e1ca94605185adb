using System;

using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.CiscoDeviceSecurityProfile
{
    /// <summary>
    /// CiscoDeviceSecurityProfile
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
        /// These are const fields, so their values are copied into calling assemblies at compile
        /// time. A changed value needs those assemblies rebuilt. The value must stay equal to the
        /// TableOrView and TableName attributes on DTOBasic.
        /// </summary>
        public const string TableOrViewName = "CiscoDeviceSecurityProfile";

        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        /// <summary>
        /// Must match the Column attributes on DeviceSecurityProfile exactly, underscores included.
        /// </summary>
        public const string FdDeviceSecurityProfile = "Device_Security_Profile";
    }
    #endregion

    #region SchemaName
    /// <summary>
    /// Supplies column names to InstanceTableQuery in GetHelper. The methods are instance members,
    /// so callers need an instance.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// With includeTableName false the bare column name is returned. With true it becomes
        /// "CiscoDeviceSecurityProfile.GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            var output = SchemaDef.FdGUID;

            if (includeTableName == true)
            {
                // The name is joined with a dot only. No quoting or brackets are added.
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

        public string FnDeviceSecurityProfile(bool includeTableName = false)
        {
            var output = SchemaDef.FdDeviceSecurityProfile;

            if (includeTableName == true)
            {
                output = SchemaDef.TableOrViewName + "." + SchemaDef.FdDeviceSecurityProfile;
            }

            return output;
        }
    }
    #endregion

    #region DTOBasic
    [Serializable]
    [TableOrView("CiscoDeviceSecurityProfile")]
    [TableName("CiscoDeviceSecurityProfile")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase,GUIDField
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
        [Unique.Utilities.DTO.Reflection.Column("Device_Security_Profile")]
        [Unique.Lib.NPoco.Column("Device_Security_Profile")]
        public string DeviceSecurityProfile { get; set; }

        #endregion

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
            // Ordinal and case-sensitive, so "Abc" and "abc" do not match.
            if (first.DeviceSecurityProfile != second.DeviceSecurityProfile) return false;


            // Every column of DTOBasic must be checked above, or differing rows will count as
            // equal.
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
