/*
 * Maps one PathUsage row keyed by GUID for both the reflection utilities and the NPoco layer, with
 * names from SchemaDef.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;


namespace Unique.DTO.Table.PathUsage
{
    //DTO pojo code for basic DTO
    [Serializable]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        /// <summary>
        /// The property PathUsage maps to the column Path_Usage. The attributes, not the property
        /// name, supply the column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPathUsage)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdPathUsage)]
        public String PathUsage { get; set; }

        /// <summary>
        /// This is a shallow clone, and the shared string is immutable.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}
