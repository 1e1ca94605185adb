/*
 * Maps one row of the OperatorDSNList table onto an object that is read and written column by
 * column. Each public property wraps a private field: the getter returns the field, and the setter
 * stores the value and then passes the column name to MarkColumnModified, which is inherited from
 * CairsDBRecord. Because ExplicitColumns is set, only members that carry a Column attribute take
 * part in the mapping. The class declares no PrimaryKey and no constructor, so GUID stays
 * Guid.Empty until something assigns it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable lets the runtime serialize the private backing fields, and those fields hold
    /// all of the record's data.
    /// </summary>
    [Serializable]
    [TableName("OperatorDSNList")]
    [ExplicitColumns]
    [DisplayModel]
    public class OperatorDSNList : CairsDBRecord<OperatorDSNList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The setter marks the column on every assignment, even when the new value equals the
            // old one. The string passed is the same as the Column name, so renaming a column
            // means changing both.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _DSN_Listing;
        [Column("DSN_Listing")]
        public string DSN_Listing
        {
            get { return _DSN_Listing; }
            set { _DSN_Listing = value; MarkColumnModified("DSN_Listing"); }
        }

        private string _Keyword;
        [Column("Keyword")]
        public string Keyword
        {
            get { return _Keyword; }
            set { _Keyword = value; MarkColumnModified("Keyword"); }
        }

        private string _City;
        [Column("City")]
        public string City
        {
            get { return _City; }
            set { _City = value; MarkColumnModified("City"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        private string _Commercial_Exchange;
        [Column("Commercial_Exchange")]
        public string Commercial_Exchange
        {
            get { return _Commercial_Exchange; }
            set { _Commercial_Exchange = value; MarkColumnModified("Commercial_Exchange"); }
        }

        private string _DSN_Telephone;
        [Column("DSN_Telephone")]
        public string DSN_Telephone
        {
            get { return _DSN_Telephone; }
            set { _DSN_Telephone = value; MarkColumnModified("DSN_Telephone"); }
        }

        private string _DSN_Operator_Number;
        [Column("DSN_Operator_Number")]
        public string DSN_Operator_Number
        {
            get { return _DSN_Operator_Number; }
            set { _DSN_Operator_Number = value; MarkColumnModified("DSN_Operator_Number"); }
        }

        private string _Country;
        [Column("Country")]
        public string Country
        {
            get { return _Country; }
            set { _Country = value; MarkColumnModified("Country"); }
        }

        /// <summary>
        /// The three flags are non-nullable bool, so each holds false on a new record until it is
        /// set. None of them can represent a database NULL.
        /// </summary>
        private bool _Is_4_Wire;
        [Column("Is_4_Wire")]
        public bool Is_4_Wire
        {
            get { return _Is_4_Wire; }
            set { _Is_4_Wire = value; MarkColumnModified("Is_4_Wire"); }
        }

        private bool _Publish_Listing;
        [Column("Publish_Listing")]
        public bool Publish_Listing
        {
            get { return _Publish_Listing; }
            set { _Publish_Listing = value; MarkColumnModified("Publish_Listing"); }
        }

        private bool _Protected_Record;
        [Column("Protected_Record")]
        public bool Protected_Record
        {
            get { return _Protected_Record; }
            set { _Protected_Record = value; MarkColumnModified("Protected_Record"); }
        }

        /// <summary>
        /// This is a nullable decimal, so a missing rate reads back as null rather than 0.
        /// Assigning null still marks the column modified.
        /// </summary>
        private decimal? _Per_Minute_Rate;
        [Column("Per_Minute_Rate")]
        public decimal? Per_Minute_Rate
        {
            get { return _Per_Minute_Rate; }
            set { _Per_Minute_Rate = value; MarkColumnModified("Per_Minute_Rate"); }
        }

        private string _Region;
        [Column("Region")]
        public string Region
        {
            get { return _Region; }
            set { _Region = value; MarkColumnModified("Region"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }
    }
}
