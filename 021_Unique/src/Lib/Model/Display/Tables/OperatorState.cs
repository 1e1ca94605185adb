/*
 * Maps the OperatorState table, which holds a CountryGUID alongside the state name and
 * abbreviation, with GUID as a key supplied by the caller.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OperatorState")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OperatorState : CairsDBRecord<OperatorState>
    {
        /// <summary>
        /// The constructor gives every new instance a fresh GUID. Because it assigns through the
        /// property setter, the GUID column is already marked modified on a new object. Any later
        /// assignment to GUID overwrites this value and marks the column again.
        /// </summary>
        public OperatorState()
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

        private System.Guid _CountryGUID;
        [Column("CountryGUID")]
        public System.Guid CountryGUID
        {
            get { return _CountryGUID; }
            set { _CountryGUID = value; MarkColumnModified("CountryGUID"); }
        }

        private string _State;
        [Column("State")]
        public string State
        {
            get { return _State; }
            set { _State = value; MarkColumnModified("State"); }
        }

        private string _State_Abbv;
        [Column("State_Abbv")]
        public string State_Abbv
        {
            get { return _State_Abbv; }
            set { _State_Abbv = value; MarkColumnModified("State_Abbv"); }
        }
    }
}
