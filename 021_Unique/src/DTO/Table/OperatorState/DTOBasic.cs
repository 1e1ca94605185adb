using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.OperatorState
{
    /// <summary>
    /// One row of the "OperatorState" table: a state, keyed by its GUID (columns as in SchemaDef).
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID, AutoIncrement = false)]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdState)]
        [Column(SchemaDef.FdState)]
        public string State { get; set; }
    }
}
