using System.Collections.Generic;

namespace Unique.Framework.WorkFlow.Model
{
    /// <summary>
    /// A work flow as WorkFlowDataLoader reads it: its main row and its time frames in order.
    /// IsLoaded is set once every time frame is built.
    /// </summary>
    public class WorkFlowDataModel
    {
        public DTO.Table.WorkFlowMain.DTOBasic DTO { get; set; }
        public List<TimeFrameDataModel> TimeFrames { get; set; }
        public bool IsLoaded { get; set; }
    }

    /// <summary>
    /// One time frame of a work flow with the work centers that run in it.
    /// </summary>
    public class TimeFrameDataModel
    {
        public DTO.Table.WorkFlowTimeFrame.DTOBasic DTO { get; set; }
        public List<WorkCenterAssocDataModel> WorkCenters { get; } = new List<WorkCenterAssocDataModel>();
    }

    /// <summary>
    /// A work center in a time frame of a work flow, with its custom fields and data components in
    /// position order.
    /// </summary>
    public class WorkCenterAssocDataModel
    {
        public DTO.Table.WorkFlowWorkCenterAssociation.DTOBasic DTO { get; set; }
        public List<FieldDataModel> Fields { get; } = new List<FieldDataModel>();
        public List<ComponentDataModel> Components { get; } = new List<ComponentDataModel>();
    }

    /// <summary>
    /// A custom field of a work center: the association row and the field's definition.
    /// </summary>
    public class FieldDataModel
    {
        public DTO.Table.WorkFlowFieldAssociation.DTOBasic Assoc { get; set; }
        public DTO.Table.WorkFlowCustomField.DTOBasic Definition { get; set; }
    }

    /// <summary>
    /// A data component of a work center (its association row).
    /// </summary>
    public class ComponentDataModel
    {
        public DTO.Table.WorkFlowComponentAssociation.DTOBasic Assoc { get; set; }
    }
}
