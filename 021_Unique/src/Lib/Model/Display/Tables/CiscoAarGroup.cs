using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoAarGroup")]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoAarGroup : CairsDBRecord<CiscoAarGroup>
    {
        private string _AAR_Group;
        [Column("AAR_Group")]
        public string AAR_Group
        {
            get { return _AAR_Group; }
            set { _AAR_Group = value; MarkColumnModified("AAR_Group"); }
        }
    }
}
