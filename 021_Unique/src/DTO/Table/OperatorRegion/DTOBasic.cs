/*
 * Maps one OperatorRegion row to an object. Its primary key, at class level and at property level,
 * is the Region string rather than GUID, even though the type also implements GUIDField. Copy
 * returns a shallow clone.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.OperatorRegion
{
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdRegion)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID carries no PrimaryKey attribute here, so it maps as an ordinary column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRegion)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRegion)]
        public string Region { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRegionCode)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdRegionCode)]
        public string RegionCode { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
