using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CircuitAlternateName")]
    [PrimaryKey("Alternate_Name", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CircuitAlternateName : CairsDBRecord<CircuitAlternateName>
    {
        private string _Alternate_Name;
        [Column("Alternate_Name")]
        public string Alternate_Name
        {
            get { return _Alternate_Name; }
            set { _Alternate_Name = value; MarkColumnModified("Alternate_Name"); }
        }
    }
}
