/*
 * Maps one row of the PrimaryBtnNumberOnConfSet view to an object. Both column attributes name the
 * same database column for each property, and ExplicitColumns limits the NPoco mapping to
 * properties that carry a Column attribute.
 */
namespace Unique.DTO.View.PrimaryBtnNumberOnConfSet {
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.Lib.NPoco;


    /// <summary>
    /// PrimaryBtnNumberOnConfSet
    /// </summary>
    [Serializable]
    [TableOrView("PrimaryBtnNumberOnConfSet")]
    [TableName("PrimaryBtnNumberOnConfSet")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase {
        /// <summary>
        /// Set GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("SetGUID")]
        [Unique.Utilities.DTO.Reflection.Column("SetGUID")]
        public System.Guid SetGUID {
            // SetGUID is the only non-nullable property here. The class does not implement
            // GUIDField, unlike the other views in this set that expose a GUID column.
            get;
            set;
        }

        /// <summary>
        /// Possible Button Number
        /// </summary>
        [Unique.Lib.NPoco.Column("Possible_Button_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Possible_Button_Number")]
        public byte ? PossibleButtonNumber {
            // A byte? holds 0 to 255 or null. Possible_Button_Number and Button_Channel use byte,
            // while the two other number columns are Int32.
            get;
            set;
        }

        /// <summary>
        /// Primary Number Button
        /// </summary>
        [Unique.Lib.NPoco.Column("Primary_Number_Button")]
        [Unique.Utilities.DTO.Reflection.Column("Primary_Number_Button")]
        public Int32 ? PrimaryNumberButton {
            get;
            set;
        }

        /// <summary>
        /// Button Number
        /// </summary>
        [Unique.Lib.NPoco.Column("Button_Number")]
        [Unique.Utilities.DTO.Reflection.Column("Button_Number")]
        public Int32 ? ButtonNumber {
            get;
            set;
        }

        /// <summary>
        /// Button Channel
        /// </summary>
        [Unique.Lib.NPoco.Column("Button_Channel")]
        [Unique.Utilities.DTO.Reflection.Column("Button_Channel")]
        public byte ? ButtonChannel {
            get;
            set;
        }

        #region 複製
        /// <summary>
        /// 複製
        /// </summary>
        public DTOBasic Copy() {
            // MemberwiseClone makes a shallow copy. Every property is a value type, so the clone
            // shares no state with the original.
            return (DTOBasic) MemberwiseClone();
        }
        #endregion
    }
}
