/*
 * Maps one OrderTroubleMetrics row for two mapping layers, the reflection utilities and the NPoco
 * layer. Both take their column names from SchemaDef constants, so each name is spelled once. Copy
 * yields a shallow duplicate that Compare.IsMatch can check against the original.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.OrderTroubleMetrics
{
    //DTO pojo code for basic DTO
    [Serializable]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// GUID is the primary key in both layers, and the class-level NPoco PrimaryKey names the
        /// same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrderTroubleGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdOrderTroubleGUID)]
        public Guid OrderTroubleGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdType)]
        public Byte Type { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDays)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDays)]
        public Int64 Days { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdHours)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdHours)]
        public Int64 Hours { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMinutes)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdMinutes)]
        public Int64 Minutes { get; set; }

        /// <summary>
        /// UserGUID is nullable. The lifted != in Compare treats two nulls as equal and treats null
        /// against any value as different.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdUserGUID)]
        public Nullable<Guid> UserGUID { get; set; }

        /// <summary>
        /// MemberwiseClone copies every property by value here because all of them are value types,
        /// so changing the copy leaves the original untouched.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
