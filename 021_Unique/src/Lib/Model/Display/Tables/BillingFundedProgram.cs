/*
 * Display model for BillingFundedProgram rows that records which columns have been set: each
 * property setter stores the value and then calls MarkColumnModified with the column name, even
 * when the value is unchanged. The constructor gives every new instance a fresh Guid through the
 * GUID setter, so GUID is marked modified from the start, which suits AutoIncrement = false on the
 * key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingFundedProgram")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingFundedProgram : CairsDBRecord<BillingFundedProgram>
    {
        public BillingFundedProgram()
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

        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        private bool _Mission_Funded;
        [Column("Mission_Funded")]
        public bool Mission_Funded
        {
            get { return _Mission_Funded; }
            set { _Mission_Funded = value; MarkColumnModified("Mission_Funded"); }
        }
    }
}
