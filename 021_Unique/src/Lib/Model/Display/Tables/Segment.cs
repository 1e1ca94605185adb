/*
 * Maps one row of the Segment table to an object whose properties each carry a [Column] attribute.
 * Because of ExplicitColumns, NPoco maps only those attributed properties. Every setter stores its
 * value and then passes the column's name to the inherited MarkColumnModified. The key is GUID,
 * and it is declared as not auto-incremented, so its value comes from the object: the constructor
 * fills it with a fresh random Guid.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [Serializable] lets the runtime serialize the private backing fields, which are where every
    /// value of this record is held.
    /// </summary>
    [Serializable]
    [TableName("Segment")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Segment : CairsDBRecord<Segment>
    {
        /// <summary>
        /// Assigns through the property rather than the field, so GUID is reported to
        /// MarkColumnModified from the start; any later assignment, for example with an existing
        /// row's key, replaces the random value.
        /// </summary>
        public Segment()
        {
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// Non-nullable Guid; without the constructor it would start as Guid.Empty.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed to MarkColumnModified repeats the Column attribute's text, and
            // every property below follows the same pattern, so renaming a column means changing
            // both strings together.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Non-nullable, unlike the other Guid columns here, and the constructor does not set it,
        /// so a new Segment holds Guid.Empty here until it is assigned.
        /// </summary>
        private System.Guid _CircuitGUID;
        [Column("CircuitGUID")]
        public System.Guid CircuitGUID
        {
            get { return _CircuitGUID; }
            set { _CircuitGUID = value; MarkColumnModified("CircuitGUID"); }
        }

        /// <summary>
        /// short? covers -32768 to 32767, and null stays distinct from 0, standing for a database
        /// NULL.
        /// </summary>
        private short? _Segment_Number;
        [Column("Segment_Number")]
        public short? Segment_Number
        {
            get { return _Segment_Number; }
            set { _Segment_Number = value; MarkColumnModified("Segment_Number"); }
        }

        private string _Local_Circuit_ID;
        [Column("Local_Circuit_ID")]
        public string Local_Circuit_ID
        {
            get { return _Local_Circuit_ID; }
            set { _Local_Circuit_ID = value; MarkColumnModified("Local_Circuit_ID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        private string _Segment_Description;
        [Column("Segment_Description")]
        public string Segment_Description
        {
            get { return _Segment_Description; }
            set { _Segment_Description = value; MarkColumnModified("Segment_Description"); }
        }

        private string _Bandwidth;
        [Column("Bandwidth")]
        public string Bandwidth
        {
            get { return _Bandwidth; }
            set { _Bandwidth = value; MarkColumnModified("Bandwidth"); }
        }

        private string _Segment_Miscellaneous_1;
        [Column("Segment_Miscellaneous_1")]
        public string Segment_Miscellaneous_1
        {
            get { return _Segment_Miscellaneous_1; }
            set { _Segment_Miscellaneous_1 = value; MarkColumnModified("Segment_Miscellaneous_1"); }
        }

        private string _Segment_Miscellaneous_2;
        [Column("Segment_Miscellaneous_2")]
        public string Segment_Miscellaneous_2
        {
            get { return _Segment_Miscellaneous_2; }
            set { _Segment_Miscellaneous_2 = value; MarkColumnModified("Segment_Miscellaneous_2"); }
        }

        private string _Segment_Miscellaneous_3;
        [Column("Segment_Miscellaneous_3")]
        public string Segment_Miscellaneous_3
        {
            get { return _Segment_Miscellaneous_3; }
            set { _Segment_Miscellaneous_3 = value; MarkColumnModified("Segment_Miscellaneous_3"); }
        }

        private string _Segment_Miscellaneous_4;
        [Column("Segment_Miscellaneous_4")]
        public string Segment_Miscellaneous_4
        {
            get { return _Segment_Miscellaneous_4; }
            set { _Segment_Miscellaneous_4 = value; MarkColumnModified("Segment_Miscellaneous_4"); }
        }

        private string _Segment_Miscellaneous_5;
        [Column("Segment_Miscellaneous_5")]
        public string Segment_Miscellaneous_5
        {
            get { return _Segment_Miscellaneous_5; }
            set { _Segment_Miscellaneous_5 = value; MarkColumnModified("Segment_Miscellaneous_5"); }
        }

        /// <summary>
        /// long? rather than a floating-point type, so any gain stored here is a whole number; null
        /// means no value.
        /// </summary>
        private long? _DB_Gain;
        [Column("DB_Gain")]
        public long? DB_Gain
        {
            get { return _DB_Gain; }
            set { _DB_Gain = value; MarkColumnModified("DB_Gain"); }
        }
    }
}
