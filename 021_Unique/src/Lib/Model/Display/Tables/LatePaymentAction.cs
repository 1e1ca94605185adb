/*
 * Maps one row of the LatePaymentActions table. Each row holds a days-past-due threshold, an
 * action code, an account status with an exclude flag, a description, and optional links to a
 * notice template, commander notice, workflow and site. No constructor assigns GUID, and the key
 * is declared without auto-increment, so the caller must set GUID before the row is written. Every
 * setter stores its value and then calls MarkColumnModified with its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("LatePaymentActions")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class LatePaymentAction : CairsDBRecord<LatePaymentAction>
    {
        /// <summary>
        /// Days_Past_Due is a short, so it can hold values from -32768 to 32767.
        /// </summary>
        private short _Days_Past_Due;
        [Column("Days_Past_Due")]
        public short Days_Past_Due
        {
            get { return _Days_Past_Due; }
            set { _Days_Past_Due = value; MarkColumnModified("Days_Past_Due"); }
        }

        /// <summary>
        /// Action and Account_Status are bytes, so each is limited to 0 through 255. The meaning of
        /// each code is not defined in this class.
        /// </summary>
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

        /// <summary>
        /// Exclude_Selected_Status is a plain bool, so it reads false until it is assigned.
        /// </summary>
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
    

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The four link GUIDs from here on are nullable, so an action can leave any of them empty,
        /// and null stays distinct from every GUID value.
        /// </summary>
        private System.Guid? _NoticeTemplateGUID;
        [Column("NoticeTemplateGUID")]
        public System.Guid? NoticeTemplateGUID
        {
            get { return _NoticeTemplateGUID; }
            set { _NoticeTemplateGUID = value; MarkColumnModified("NoticeTemplateGUID"); }
        }

        private System.Guid? _CommanderNoticeGUID;
        [Column("CommanderNoticeGUID")]
        public System.Guid? CommanderNoticeGUID
        {
            get { return _CommanderNoticeGUID; }
            set { _CommanderNoticeGUID = value; MarkColumnModified("CommanderNoticeGUID"); }
        }

        private System.Guid? _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid? WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
}
}
