/*
 * Maps one row of the WorkFlowComponentAssociation table for two mappers: the library's reflection
 * attributes and NPoco. Under ExplicitColumns, NPoco maps only the properties that carry
 * NPoco.Column.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.WorkFlowComponentAssociation
{
    /// <summary>
    /// A data component attached to a work center of a work flow (the WorkFlowComponentAssociation
    /// table of 016's Schema.WorkFlowComponentAssociation).
    /// </summary>
    [Serializable]
    [TableOrView("WorkFlowComponentAssociation")]
    [TableName("WorkFlowComponentAssociation")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// GUID is the key under both attribute sets, so the two PrimaryKey attributes must point
        /// at the same column.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// Each property names its column twice, and renaming one string without the other maps the
        /// property to two different columns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("WorkFlowWorkCenterAssocGUID")]
        [Unique.Lib.NPoco.Column("WorkFlowWorkCenterAssocGUID")]
        public Guid WorkFlowWorkCenterAssocGUID { get; set; }

        /// <summary>
        /// Stored as a byte, so only 0 to 255 fit. The property drops the underscore that the
        /// column keeps.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Data_Component")]
        [Unique.Lib.NPoco.Column("Data_Component")]
        public byte DataComponent { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Required")]
        [Unique.Lib.NPoco.Column("Required")]
        public bool Required { get; set; }

        /// <summary>
        /// A non-nullable int, so a new instance starts at 0 until it is set.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Position")]
        [Unique.Lib.NPoco.Column("Position")]
        public int Position { get; set; }
    }
}
