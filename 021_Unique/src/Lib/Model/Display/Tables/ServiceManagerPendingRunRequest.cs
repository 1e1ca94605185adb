/*
 * Maps rows of the ServiceManagerPendingRunRequests table (plural name, singular class) to a GUID,
 * an action name and an optional desired run time. It declares no primary key and no constructor,
 * so GUID is Guid.Empty until set. Each setter reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ServiceManagerPendingRunRequests")]
    [ExplicitColumns]
    [DisplayModel]
    public class ServiceManagerPendingRunRequest : CairsDBRecord<ServiceManagerPendingRunRequest>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Service_Action_Name;
        [Column("Service_Action_Name")]
        public string Service_Action_Name
        {
            get { return _Service_Action_Name; }
            set { _Service_Action_Name = value; MarkColumnModified("Service_Action_Name"); }
        }

        /// <summary>
        /// Nullable: null means no run time is given.
        /// </summary>
        private System.DateTime? _Desired_Run_Date_and_Time;
        [Column("Desired_Run_Date_and_Time")]
        public System.DateTime? Desired_Run_Date_and_Time
        {
            get { return _Desired_Run_Date_and_Time; }
            set { _Desired_Run_Date_and_Time = value; MarkColumnModified("Desired_Run_Date_and_Time"); }
        }
    }
}
