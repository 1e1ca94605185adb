/*
 * Maps one ServiceManagerRunTime row: its own GUID key, created in the constructor, a
 * ServiceManagerGUID column and an optional desired run time. Setters report each column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ServiceManagerRunTime")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ServiceManagerRunTime : CairsDBRecord<ServiceManagerRunTime>
    {
        public ServiceManagerRunTime()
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
        /// Unlike the GUID key, the constructor does not fill this, so it is Guid.Empty until
        /// assigned.
        /// </summary>
        private System.Guid _ServiceManagerGUID;
        [Column("ServiceManagerGUID")]
        public System.Guid ServiceManagerGUID
        {
            get { return _ServiceManagerGUID; }
            set { _ServiceManagerGUID = value; MarkColumnModified("ServiceManagerGUID"); }
        }

        private System.DateTime? _Desired_Run_Date_and_Time;
        [Column("Desired_Run_Date_and_Time")]
        public System.DateTime? Desired_Run_Date_and_Time
        {
            get { return _Desired_Run_Date_and_Time; }
            set { _Desired_Run_Date_and_Time = value; MarkColumnModified("Desired_Run_Date_and_Time"); }
        }
    }
}
