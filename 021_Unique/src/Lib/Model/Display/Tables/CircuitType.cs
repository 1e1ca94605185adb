/*
 * Maps one row of the CircuitType table for NPoco; each setter stores the new value and then
 * passes its own column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CircuitType")]
    [PrimaryKey("Circuit_Type", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CircuitType : CairsDBRecord<CircuitType>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// This column is the primary key according to the class attribute, and AutoIncrement =
        /// false means the caller supplies it; no constructor here assigns GUID either.
        /// </summary>
        private string _Circuit_Type;
        [Column("Circuit_Type")]
        public string Circuit_Type
        {
            get { return _Circuit_Type; }
            set { _Circuit_Type = value; MarkColumnModified("Circuit_Type"); }
        }
    }
}
