/*
 * Maps one UCE_CallPricingGroup row: a GUID key created in the constructor and the group's name in
 * Call_Pricing_Group. Both setters pass their column names to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_CallPricingGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_CallPricingGroup : CairsDBRecord<UCE_CallPricingGroup>
    {
        public UCE_CallPricingGroup()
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

        /// <summary>
        /// The name is a free string; nothing here makes it unique or non-empty.
        /// </summary>
        private string _Call_Pricing_Group;
        [Column("Call_Pricing_Group")]
        public string Call_Pricing_Group
        {
            get { return _Call_Pricing_Group; }
            set { _Call_Pricing_Group = value; MarkColumnModified("Call_Pricing_Group"); }
        }
    }
}
