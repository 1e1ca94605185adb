using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.ExceptionCore;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.OrderTroubleMetrics
{
    //DTO pojo code for basic DTO
    [Serializable]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// GUID is the key, so one OrderTroubleGUID can have many metric rows.
        /// </summary>
        [PrimaryKeyAttribute]
        [ColumnAttribute(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [ColumnAttribute(SchemaDef.FdOrderTroubleGUID)]
        [Column(SchemaDef.FdOrderTroubleGUID)]
        public Guid OrderTroubleGUID { get; set; }

        [ColumnAttribute(SchemaDef.FdType)]
        [Column(SchemaDef.FdType)]
        public Byte Type { get; set; }

        /// <summary>
        /// The duration is stored as three Int64 parts that nothing here normalizes, so 1 day 0
        /// hours and 0 days 24 hours are different values.
        /// </summary>
        [ColumnAttribute(SchemaDef.FdDays)]
        [Column(SchemaDef.FdDays)]
        public Int64 Days { get; set; }

        [ColumnAttribute(SchemaDef.FdHours)]
        [Column(SchemaDef.FdHours)]
        public Int64 Hours { get; set; }

        [ColumnAttribute(SchemaDef.FdMinutes)]
        [Column(SchemaDef.FdMinutes)]
        public Int64 Minutes { get; set; }

        /// <summary>
        /// Nullable, so a metric row may carry no user.
        /// </summary>
        [ColumnAttribute(SchemaDef.FdUserGUID)]
        [Column(SchemaDef.FdUserGUID)]
        public Nullable<Guid> UserGUID { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
