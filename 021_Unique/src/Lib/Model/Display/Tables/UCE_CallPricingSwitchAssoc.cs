/*
 * Maps one UCE_CallPricingSwitchAssoc row, linking a switch GUID to a call pricing group GUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_CallPricingSwitchAssoc")]
    [PrimaryKey("SwitchGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_CallPricingSwitchAssoc : CairsDBRecord<UCE_CallPricingSwitchAssoc>
    {
        /// <summary>
        /// Fills SwitchGUID with a new random GUID. Code that links an existing switch must
        /// overwrite it, or the row refers to a brand-new GUID.
        /// </summary>
        public UCE_CallPricingSwitchAssoc()
        {
            SwitchGUID = Guid.NewGuid();
        }

        private System.Guid _CallPricingGroupGUID;
        [Column("CallPricingGroupGUID")]
        public System.Guid CallPricingGroupGUID
        {
            get { return _CallPricingGroupGUID; }
            set { _CallPricingGroupGUID = value; MarkColumnModified("CallPricingGroupGUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }
    }
}
