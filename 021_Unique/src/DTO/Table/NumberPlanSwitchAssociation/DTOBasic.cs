/*
 * Maps one NumberPlanSwitchAssociation row to an object, and GUID is the key. Each property is
 * tied to its column twice, once through Unique.Lib.NPoco and once through
 * Unique.Utilities.DTO.Reflection, and both use the same SchemaDef constant. Copy returns a
 * shallow clone.
 */
using System;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.Table.NumberPlanSwitchAssociation
{
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdNumberPlanGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdNumberPlanGUID)]
        public Guid NumberPlanGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSwitchGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
        public Guid SwitchGUID { get; set; }

        /// <summary>
        /// A nullable byte, so it can hold no value at all as well as 0 through 255.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDialLengthInSwitch)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdDialLengthInSwitch)]
        public byte? DialLengthInSwitch { get; set; }

        public DTOBasic Copy()
        {
            // Every property is a value type, so the clone shares nothing that can change with the
            // original.
            return (DTOBasic)MemberwiseClone();
        }
    }
}
