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
