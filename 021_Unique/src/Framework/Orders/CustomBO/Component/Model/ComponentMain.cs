using System;
using System.Collections.Generic;
using Unique.Utilities;

namespace Unique.Framework.Orders.CustomBO.Component.Model
{
    /// <summary>
    /// The components attached to an order, by group.
    /// </summary>
    [Serializable]
    public class ComponentMain
    {
        public ComponentMain()
        {
            Groups = new List<ComponentGroup>();
        }

        public List<ComponentGroup> Groups { get; private set; }
    }

    [Serializable]
    public class ComponentGroup
    {
        public string Name { get; set; }

        /// <summary>The kind of component the group holds, as the order's tabs name it (e.g. "Cisco Set", "Set Device").</summary>
        public string ComponentType { get; set; }

        /// <summary>The group's component records.</summary>
        public System.Data.DataTable Data { get; set; }

        /// <summary>The group's component records (an empty table named after the group when none were loaded).</summary>
        public System.Data.DataTable ToDataTable()
        {
            return Data ?? new System.Data.DataTable(Name);
        }
    }

    /// <summary>
    /// Reads and writes the ComponentMain a WorkOrderMain.LIST.CustomBOLoadComponents request
    /// carries under "ComponentMain"; with none there, an empty one.
    /// </summary>
    public class ComponentModelHelper
    {
        public const string ComponentKey = "ComponentMain";

        public ComponentModelHelper(ModelState p_modelState)
        {
            ModelState = p_modelState;
        }

        public ModelState ModelState { get; private set; }

        public ComponentMain Component
        {
            get { return ModelState.HashTable[ComponentKey] as ComponentMain ?? new ComponentMain(); }
            set { ModelState.HashTable[ComponentKey] = value; }
        }
    }
}
