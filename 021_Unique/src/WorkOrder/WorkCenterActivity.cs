using System;

namespace Unique.WorkOrder
{

    /// <summary>
    /// Row shape for both activity tables. An EndTime left at its default means the activity is
    /// still running.
    /// </summary>
    public class WorkCenterActivity
    {
        public Guid GUID { get; set; }
        public Guid OrderTroubleWorkCenterAssocGUID { get; set; }
        public Guid UserGUID { get; set; }
        public DateTime StartTime { get; set; }
        public byte StartStatus { get; set; } // should be one of WorkOrderMain.CurrentStatus
        public DateTime EndTime { get; set; }
        public byte EndStatus { get; set; } // should be one of WorkOrderMain.CurrentStatus
    }
}
