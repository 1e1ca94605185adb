/*
 * Holds one AutoNumberSchema row keyed by a GUID that the constructor generates, with a Component
 * number, a Mask string, an Enabled flag and the state of its increment. Each property setter
 * stores the value and then calls MarkColumnModified with the column name, so a new instance
 * already has GUID marked before any other assignment.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AutoNumberSchema")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AutoNumberSchema : CairsDBRecord<AutoNumberSchema>
    {
        /// <summary>
        /// Assigns through the property, not the field, so the generated key counts as a modified
        /// column; assigning GUID later replaces it and marks it again.
        /// </summary>
        public AutoNumberSchema()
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

        private int _Component;
        [Column("Component")]
        public int Component
        {
            get { return _Component; }
            set { _Component = value; MarkColumnModified("Component"); }
        }

        private string _Mask;
        [Column("Mask")]
        public string Mask
        {
            get { return _Mask; }
            set { _Mask = value; MarkColumnModified("Mask"); }
        }

        private bool _Enabled;
        [Column("Enabled")]
        public bool Enabled
        {
            get { return _Enabled; }
            set { _Enabled = value; MarkColumnModified("Enabled"); }
        }

        /// <summary>
        /// Current_Increment is kept as a string, not a number, so any arithmetic on it needs a
        /// parse first; ResetIncrementValue below is an int.
        /// </summary>
        private string _Current_Increment;
        [Column("Current_Increment")]
        public string Current_Increment
        {
            get { return _Current_Increment; }
            set { _Current_Increment = value; MarkColumnModified("Current_Increment"); }
        }

        /// <summary>
        /// Nullable, so null holds a NULL column value; the non-nullable ints and bools in this
        /// class cannot, and a new instance starts them at 0 or false.
        /// </summary>
        private System.DateTime? _Last_Increment_Update;
        [Column("Last_Increment_Update")]
        public System.DateTime? Last_Increment_Update
        {
            get { return _Last_Increment_Update; }
            set { _Last_Increment_Update = value; MarkColumnModified("Last_Increment_Update"); }
        }

        private int _ResetIncrementValue;
        [Column("ResetIncrementValue")]
        public int ResetIncrementValue
        {
            get { return _ResetIncrementValue; }
            set { _ResetIncrementValue = value; MarkColumnModified("ResetIncrementValue"); }
        }

        private bool _UseFiscalYear;
        [Column("UseFiscalYear")]
        public bool UseFiscalYear
        {
            get { return _UseFiscalYear; }
            set { _UseFiscalYear = value; MarkColumnModified("UseFiscalYear"); }
        }
    }
}
