/*
 * Maps one BilledAssignmentAccountChange row to a class that both NPoco and the reflection layer
 * read, with every column named through SchemaDef so the two mappings share one set of names. The
 * class is a class with a parameterless constructor that implements IDTOBase and GUIDField, so it
 * meets the constraints of DTOWrapperFactory and DataChangeTrackerForMetaFramework and can be
 * wrapped and have its changes logged.
 */
using System;

using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.BaseClass;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.BilledAssignmentAccountChange
{
    /// <summary>
    /// Row of the BilledAssignmentAccountChange table, keyed by GUID. LogActionType and ChargeType
    /// are stored as bytes; BillingRunGUID stays null until a billing period has applied the change.
    /// </summary>
    [Serializable()]
    [TableOrViewAttribute(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns()]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The key is marked twice, once for the reflection layer and once for NPoco, and the
        /// class-level NPoco PrimaryKey names the same column, so all three must stay in step.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.PrimaryKey()]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBilledAssignmentGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBilledAssignmentGUID)]
        public Guid BilledAssignmentGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdChangeDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdChangeDate)]
        public DateTime ChangeDate { get; set; }

        /// <summary>
        /// A null column value stays null here; logging an update that fills it records a null
        /// OriginalValueBeforeUpdate and a null OldGUID beside the new GUID.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBillingRunGUID)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdBillingRunGUID)]
        public Guid? BillingRunGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdFiscalYear)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdFiscalYear)]
        public string FiscalYear { get; set; }

        /// <summary>
        /// Stored as a byte, so a logged change records the number as text, for example 3 becomes
        /// "3".
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdLogActionType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdLogActionType)]
        public byte LogActionType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdChargeType)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdChargeType)]
        public byte ChargeType { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdReviewStartDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdReviewStartDate)]
        public DateTime ReviewStartDate { get; set; }

        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdReviewEndDate)]
        [Unique.Lib.NPoco.Column(SchemaDef.FdReviewEndDate)]
        public DateTime? ReviewEndDate { get; set; }

        /// <summary>
        /// Shallow copy. All fields are value types or strings, so the copy is independent of the
        /// original.
        /// </summary>
        public DTOBasic Clone()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}
