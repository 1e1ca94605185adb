using System;
using Unique.Bindable;

namespace Unique.Framework.WorkFlow.Model
{
    /// <summary>
    /// A dropdown value naming a workflow: the workflow's name as the value, with its guid
    /// (WorkFlowReferenceLoader fills both).
    /// </summary>
    [Serializable()]
    public class WorkFlowReference : DropdownField
    {
        public Guid guid { get; set; }
    }
}
