/*
 * Maps one OperatorCountry row to an object. The primary key is the Country string, at class level
 * and at property level alike, even though the type implements GUIDField. Copy returns a shallow
 * clone.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.OperatorCountry
{
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdCountry)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID has no PrimaryKey attribute here, so it maps as an ordinary column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdCountry)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdCountry)]
        public string Country { get; set; }

        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
