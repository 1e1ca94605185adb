using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("LatePaymentActions")]
    [ExplicitColumns]
    [DisplayModel]
    public class LatePaymentAction : CairsDBRecord<LatePaymentAction>
    {
        private short _Days_Past_Due;
        [Column("Days_Past_Due")]
        public short Days_Past_Due
        {
            get { return _Days_Past_Due; }
            set { _Days_Past_Due = value; MarkColumnModified("Days_Past_Due"); }
        }

        private byte _Action;
        [Column("Action")]
        public byte Action
        {
            get { return _Action; }
            set { _Action = value; MarkColumnModified("Action"); }
        }

        private byte _Account_Status;
        [Column("Account_Status")]
        public byte Account_Status
        {
            get { return _Account_Status; }
            set { _Account_Status = value; MarkColumnModified("Account_Status"); }
        }

        private bool _Exclude_Selected_Status;
        [Column("Exclude_Selected_Status")]
        public bool Exclude_Selected_Status
        {
            get { return _Exclude_Selected_Status; }
            set { _Exclude_Selected_Status = value; MarkColumnModified("Exclude_Selected_Status"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }
    }
}
