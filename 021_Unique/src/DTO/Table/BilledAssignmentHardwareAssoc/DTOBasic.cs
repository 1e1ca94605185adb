using Unique.Utilities.DTO.Reflection;
using System;
using NPocoLib = Unique.Lib.NPoco;
using Unique.CoreBase.DTO;


namespace Unique.DTO.Table.BilledAssignmentHardwareAssoc {
    /// <summary>
    /// NPoco keys rows on HardwareGUID alone, so updates and deletes through NPoco match by
    /// hardware id whatever BilledAssignmentGUID holds.
    /// </summary>
    [Serializable()]
    [TableOrView("BilledAssignmentHardwareAssoc")]
    [NPocoLib.TableName("BilledAssignmentHardwareAssoc")]
    [NPocoLib.PrimaryKey("HardwareGUID")]
    [NPocoLib.ExplicitColumns]
    public class DTOBasic : IDTOBase {


        #region property
        #region BilledAssignmentGUID
        [Column("BilledAssignmentGUID")]
        [NPocoLib.Column("BilledAssignmentGUID")]
        public Guid BilledAssignmentGUID { get; set; }
        #endregion

        #region HardwareGUID
        [PrimaryKey]
        [Column("HardwareGUID")]
        [NPocoLib.Column("HardwareGUID")]
        public Guid HardwareGUID { get; set; }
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
