/*
 * Maps rows of the RecordLocking table onto DTOBasic. Each row records a table or display name
 * against a user, an open time, machine details and an optional security monitor GUID.
 * Compare.IsMatch tests two objects for full equality, and Query.GetHelper returns a query helper
 * typed with this table's SchemaName.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO;
using SchemaName = Unique.DTO.Table.RecordLocking.SchemaName;
using NPoco = Unique.Lib.NPoco;

namespace Unique.DTO.Table.RecordLocking
{
    #region DTO

    [global::System.Serializable()]
    [TableOrView(SchemaDef.TableOrViewName)]
    [NPoco.TableName("RecordLocking")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        [PrimaryKey]
        [Column(SchemaDef.FdGUID)]
        [NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column(SchemaDef.FdDisplayorTableName)]
        [NPoco.Column(SchemaDef.FdDisplayorTableName)]
        public String DisplayorTableName { get; set; }

        [Column(SchemaDef.FdUserGUID)]
        [NPoco.Column(SchemaDef.FdUserGUID)]
        public Guid UserGUID { get; set; }

        [Column(SchemaDef.FdOpenTime)]
        [NPoco.Column(SchemaDef.FdOpenTime)]
        public DateTime OpenTime { get; set; }

        [Column(SchemaDef.FdMACAddress)]
        [NPoco.Column(SchemaDef.FdMACAddress)]
        public String MACAddress { get; set; }

        [Column(SchemaDef.FdComputerName)]
        [NPoco.Column(SchemaDef.FdComputerName)]
        public String ComputerName { get; set; }

        /// <summary>
        /// This is the only nullable Guid in the row, so a row may carry no value for it. IsMatch
        /// treats two nulls as equal.
        /// </summary>
        [Column(SchemaDef.FdSecurityMonitorGUID)]
        [NPoco.Column(SchemaDef.FdSecurityMonitorGUID)]
        public Guid? SecurityMonitorGUID { get; set; }

        /// <summary>
        /// A shallow clone; every property is a value type or an immutable string, so the copy can
        /// be edited without affecting the source.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    #endregion

    
    #region DataCompare

    public class Compare
    {
        /// <summary>
        /// Checks the seven fields in declaration order and returns false at the first difference.
        /// OpenTime compares by DateTime ticks. The string fields compare ordinally and
        /// case-sensitively, so the same MAC address written in upper and lower case does not
        /// match. Both arguments must be non-null.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID) return false;
            if (first.DisplayorTableName != second.DisplayorTableName) return false;
            if (first.UserGUID != second.UserGUID) return false;
            if (first.OpenTime != second.OpenTime) return false;
            if (first.MACAddress != second.MACAddress) return false;
            if (first.ComputerName != second.ComputerName) return false;
            if (first.SecurityMonitorGUID != second.SecurityMonitorGUID) return false;
            return true;
        }

    }
    #endregion

    #region DAO

    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // Builds a new helper each time it is called.
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    #endregion

}
