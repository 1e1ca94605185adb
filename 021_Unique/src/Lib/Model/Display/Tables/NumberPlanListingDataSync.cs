/*
 * Holds one row of NumberPlanListingDataSync, tied to a sync project and carrying a processing
 * state, a record state and status text. It also stores the listing's fields twice, once plain and
 * once with a _CAIRS suffix. Every listing-side column is nullable, so either side of a pair can
 * be absent. The constructor gives each new instance its own GUID key, and each setter, including
 * the one the constructor goes through, stores the value and reports the column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The key is the single GUID column, and with AutoIncrement = false it must come from the
    /// object on insert, which the constructor provides.
    /// </summary>
    [Serializable]
    [TableName("NumberPlanListingDataSync")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class NumberPlanListingDataSync : CairsDBRecord<NumberPlanListingDataSync>
    {
        /// <summary>
        /// The assignment goes through the property rather than the field, so a fresh instance
        /// already has GUID marked as modified. Any later assignment, such as one filled from a
        /// stored row, overwrites the generated value.
        /// </summary>
        public NumberPlanListingDataSync()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SyncProjectGUID;
        [Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID
        {
            get { return _SyncProjectGUID; }
            set { _SyncProjectGUID = value; MarkColumnModified("SyncProjectGUID"); }
        }

        /// <summary>
        /// Processing_State and Record_State are raw bytes with no enum or check in this class, so
        /// any value from 0 to 255 is accepted.
        /// </summary>
        private byte _Processing_State;
        [Column("Processing_State")]
        public byte Processing_State
        {
            get { return _Processing_State; }
            set { _Processing_State = value; MarkColumnModified("Processing_State"); }
        }

        private byte _Record_State;
        [Column("Record_State")]
        public byte Record_State
        {
            get { return _Record_State; }
            set { _Record_State = value; MarkColumnModified("Record_State"); }
        }

        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// From here on, each listing column comes in a pair. The plain column and its _CAIRS twin
        /// have the same type and are set independently, and no code here compares them or copies
        /// one into the other.
        /// </summary>
        private System.Guid? _NumberPlanListingGUID;
        [Column("NumberPlanListingGUID")]
        public System.Guid? NumberPlanListingGUID
        {
            get { return _NumberPlanListingGUID; }
            set { _NumberPlanListingGUID = value; MarkColumnModified("NumberPlanListingGUID"); }
        }

        private System.Guid? _NumberPlanListingGUID_CAIRS;
        [Column("NumberPlanListingGUID_CAIRS")]
        public System.Guid? NumberPlanListingGUID_CAIRS
        {
            get { return _NumberPlanListingGUID_CAIRS; }
            set { _NumberPlanListingGUID_CAIRS = value; MarkColumnModified("NumberPlanListingGUID_CAIRS"); }
        }

        private System.Guid? _NumberPlanGUID;
        [Column("NumberPlanGUID")]
        public System.Guid? NumberPlanGUID
        {
            get { return _NumberPlanGUID; }
            set { _NumberPlanGUID = value; MarkColumnModified("NumberPlanGUID"); }
        }

        private System.Guid? _NumberPlanGUID_CAIRS;
        [Column("NumberPlanGUID_CAIRS")]
        public System.Guid? NumberPlanGUID_CAIRS
        {
            get { return _NumberPlanGUID_CAIRS; }
            set { _NumberPlanGUID_CAIRS = value; MarkColumnModified("NumberPlanGUID_CAIRS"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Directory_Number_CAIRS;
        [Column("Directory_Number_CAIRS")]
        public string Directory_Number_CAIRS
        {
            get { return _Directory_Number_CAIRS; }
            set { _Directory_Number_CAIRS = value; MarkColumnModified("Directory_Number_CAIRS"); }
        }

        /// <summary>
        /// Nullable here, although NumberPlanListing maps Number_Type as a plain byte, so this
        /// record can hold a row where the type is missing.
        /// </summary>
        private byte? _Number_Type;
        [Column("Number_Type")]
        public byte? Number_Type
        {
            get { return _Number_Type; }
            set { _Number_Type = value; MarkColumnModified("Number_Type"); }
        }

        private byte? _Number_Type_CAIRS;
        [Column("Number_Type_CAIRS")]
        public byte? Number_Type_CAIRS
        {
            get { return _Number_Type_CAIRS; }
            set { _Number_Type_CAIRS = value; MarkColumnModified("Number_Type_CAIRS"); }
        }

        private System.Guid? _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid? SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.Guid? _SwitchGUID_CAIRS;
        [Column("SwitchGUID_CAIRS")]
        public System.Guid? SwitchGUID_CAIRS
        {
            get { return _SwitchGUID_CAIRS; }
            set { _SwitchGUID_CAIRS = value; MarkColumnModified("SwitchGUID_CAIRS"); }
        }

        /// <summary>
        /// Both deletion dates are nullable and are set separately, so one side may carry a date
        /// while the other is null.
        /// </summary>
        private System.DateTime? _Date_Last_Deleted;
        [Column("Date_Last_Deleted")]
        public System.DateTime? Date_Last_Deleted
        {
            get { return _Date_Last_Deleted; }
            set { _Date_Last_Deleted = value; MarkColumnModified("Date_Last_Deleted"); }
        }

        private System.DateTime? _Date_Last_Deleted_CAIRS;
        [Column("Date_Last_Deleted_CAIRS")]
        public System.DateTime? Date_Last_Deleted_CAIRS
        {
            get { return _Date_Last_Deleted_CAIRS; }
            set { _Date_Last_Deleted_CAIRS = value; MarkColumnModified("Date_Last_Deleted_CAIRS"); }
        }
    }
}
