using Unique.Utilities.DTO.Reflection;
using System;
using NPocoLib = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.BilledAssignmentSegmentAssoc {
    /// <summary>
    /// NPoco keys rows on SegmentGUID alone, so updates and deletes through NPoco match by segment
    /// id whatever BilledAssignmentGUID holds.
    /// </summary>
    [Serializable()]
    [TableOrView("BilledAssignmentSegmentAssoc")]
    [NPocoLib.TableName("BilledAssignmentSegmentAssoc")]
    [NPocoLib.PrimaryKey("SegmentGUID")]
    [NPocoLib.ExplicitColumns]
    public class DTOBasic : IDTOBase {


        #region property
        #region BilledAssignmentGUID
        [Column("BilledAssignmentGUID")]
        [NPocoLib.Column("BilledAssignmentGUID")]
        public Guid BilledAssignmentGUID { get; set; }
        #endregion

        #region SegmentGUID
        [PrimaryKey]
        [Column("SegmentGUID")]
        [NPocoLib.Column("SegmentGUID")]
        public Guid SegmentGUID { get; set; }
        #endregion

        #endregion

        #region Utility methods

        /// <summary>
        /// shallow copy - make a copy of the current object. the returned copy is a different reference from the original one
        /// </summary>
        /// <returns></returns>
        public DTOBasic Copy() {
            // Both members are value types, so the shallow clone shares nothing mutable with the
            // original.
            return (DTOBasic) this.MemberwiseClone();
        }
        #endregion

    }
}
