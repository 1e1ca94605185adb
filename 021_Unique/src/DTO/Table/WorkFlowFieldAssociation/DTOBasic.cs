/*
 * Maps one row of the WorkFlowFieldAssociation table, which holds two GUID references plus a flag
 * and an order. The row is mapped for the library's reflection attributes and for NPoco, which
 * under ExplicitColumns reads only properties marked with NPoco.Column.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkFlowFieldAssociation
{
    /// <summary>
    /// A custom field attached to a work center of a work flow (the WorkFlowFieldAssociation
    /// table of 016's Schema.WorkFlowFieldAssociation).
    /// </summary>
    [Serializable]
    [TableOrView("WorkFlowFieldAssociation")]
    [TableName("WorkFlowFieldAssociation")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Key under both attribute sets, so both PrimaryKey markers and both Column strings must
        /// stay in step.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("WorkFlowWorkCenterAssocGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowWorkCenterAssocGUID")]
        public Guid WorkFlowWorkCenterAssocGUID { get; set; }

        /// <summary>
        /// A non-nullable Guid, unlike an optional reference, so the row always carries a field
        /// reference.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("WorkFlowCustomFieldGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowCustomFieldGUID")]
        public Guid WorkFlowCustomFieldGUID { get; set; }

        /// <summary>
        /// A non-nullable bool, so a new instance starts as false.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Required")]
        [Unique.Lib.NPoco.Column("Required")]
        public bool Required { get; set; }

        /// <summary>
        /// The column and the property share a name, but each attribute still names the column, as
        /// ExplicitColumns requires.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Position")]
        [Unique.Lib.NPoco.Column("Position")]
        public int Position { get; set; }
    }
}
