/*
 * Maps OperatorCountry rows keyed by the Country string rather than by GUID. The caller supplies
 * the key, since AutoIncrement is false, and no constructor assigns GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OperatorCountry")]
    [PrimaryKey("Country", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OperatorCountry : CairsDBRecord<OperatorCountry>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Country;
        [Column("Country")]
        public string Country
        {
            get { return _Country; }
            set { _Country = value; MarkColumnModified("Country"); }
        }
    }
}
