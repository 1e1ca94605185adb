/*
 * Maps rows of WorkCenterView, which carries order, work center, status, note and user name
 * columns side by side. No PrimaryKey attribute is declared and no constructor assigns anything.
 * Every GUID therefore starts as Guid.Empty and every string as null until a row is loaded or
 * values are set. Each setter stores the value and passes the column name to MarkColumnModified,
 * the same pattern the table records use.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkCenterView")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkCenterView : CairsDBRecord<WorkCenterView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _OrderGUID;
        [Column("OrderGUID")]
        public System.Guid OrderGUID
        {
            get { return _OrderGUID; }
            set { _OrderGUID = value; MarkColumnModified("OrderGUID"); }
        }

        /// <summary>
        /// WorkCenterName and WorkCenterGUID are separate columns, and this class does not tie a
        /// name to its GUID.
        /// </summary>
        private string _WorkCenterName;
        [Column("WorkCenterName")]
        public string WorkCenterName
        {
            get { return _WorkCenterName; }
            set { _WorkCenterName = value; MarkColumnModified("WorkCenterName"); }
        }

        /// <summary>
        /// PositionInTimeFrame, Time_Frame and Current_Status are bytes, each limited to 0 through
        /// 255, and their codes are not defined here.
        /// </summary>
        private byte _PositionInTimeFrame;
        [Column("PositionInTimeFrame")]
        public byte PositionInTimeFrame
        {
            get { return _PositionInTimeFrame; }
            set { _PositionInTimeFrame = value; MarkColumnModified("PositionInTimeFrame"); }
        }

        private byte _Time_Frame;
        [Column("Time_Frame")]
        public byte Time_Frame
        {
            get { return _Time_Frame; }
            set { _Time_Frame = value; MarkColumnModified("Time_Frame"); }
        }

        private byte _Current_Status;
        [Column("Current_Status")]
        public byte Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        /// <summary>
        /// IsOptional is nullable while IsRequiredInWorkFlow further down is not, so only
        /// IsOptional can read as null.
        /// </summary>
        private bool? _IsOptional;
        [Column("IsOptional")]
        public bool? IsOptional
        {
            get { return _IsOptional; }
            set { _IsOptional = value; MarkColumnModified("IsOptional"); }
        }

        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// SentToUserGUID is nullable, and the user name columns below are strings that may be null
        /// independently of it.
        /// </summary>
        private System.Guid? _SentToUserGUID;
        [Column("SentToUserGUID")]
        public System.Guid? SentToUserGUID
        {
            get { return _SentToUserGUID; }
            set { _SentToUserGUID = value; MarkColumnModified("SentToUserGUID"); }
        }

        private System.Guid _WorkCenterGUID;
        [Column("WorkCenterGUID")]
        public System.Guid WorkCenterGUID
        {
            get { return _WorkCenterGUID; }
            set { _WorkCenterGUID = value; MarkColumnModified("WorkCenterGUID"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _User_Job_Title;
        [Column("User_Job_Title")]
        public string User_Job_Title
        {
            get { return _User_Job_Title; }
            set { _User_Job_Title = value; MarkColumnModified("User_Job_Title"); }
        }

        /// <summary>
        /// AttnMsg is a plain string column with no length or format rule here.
        /// </summary>
        private string _AttnMsg;
        [Column("AttnMsg")]
        public string AttnMsg
        {
            get { return _AttnMsg; }
            set { _AttnMsg = value; MarkColumnModified("AttnMsg"); }
        }

        /// <summary>
        /// IsRequiredInWorkFlow is a non-nullable bool, so an unset instance reads false.
        /// </summary>
        private bool _IsRequiredInWorkFlow;
        [Column("IsRequiredInWorkFlow")]
        public bool IsRequiredInWorkFlow
        {
            get { return _IsRequiredInWorkFlow; }
            set { _IsRequiredInWorkFlow = value; MarkColumnModified("IsRequiredInWorkFlow"); }
        }
    }
}
