// Stand-in for the custom-order work-flow engine (loads, builds and saves an order's custom work
// flow, its components, its work-flow dropdown and its asynchronous field data for the WPF order
// screens). No part holds the engine; these classes do no work.
using System;
using System.Collections.Generic;
using Unique.Framework.Orders.CustomBO.Component.Model;
using Unique.Framework.Orders.CustomBO.WorkFlow.Model;
using Unique.Utilities;

namespace Unique.Framework.Orders.CustomBO
{
    /// <summary>
    /// Stand-in: the custom-order work-flow engine is not part of this build. Each action sets the
    /// model state's exception to say so and returns.
    /// </summary>
    public class StandardActions
    {
        private const string NotInBuild = "The custom-order work-flow engine is not part of this build.";

        public static void LoadWorkFlowDropdown(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException(NotInBuild);
        }

        public static void LoadCustomAsyncData(ModelState p_modelState)
        {
            p_modelState.Exception = new UniqueException(NotInBuild);
        }

        public static void LoadWorkFlow(WorkFlowModelHelper p_helper)
        {
            p_helper.ModelState.Exception = new UniqueException(NotInBuild);
        }

        public static void LoadNewWorkFlow(WorkFlowModelHelper p_helper)
        {
            p_helper.ModelState.Exception = new UniqueException(NotInBuild);
        }

        public static void SaveWorkFlow(WorkFlowModelHelper p_helper)
        {
            p_helper.ModelState.Exception = new UniqueException(NotInBuild);
        }

        public static void LoadComponents(ComponentModelHelper p_helper)
        {
            p_helper.ModelState.Exception = new UniqueException(NotInBuild);
        }
    }
}

namespace Unique.Framework.Orders.CustomBO.WorkFlow.Model
{
    /// <summary>
    /// Stand-in model of the custom-order work-flow engine: keeps the model state it is given.
    /// </summary>
    public class WorkFlowModelHelper
    {
        public WorkFlowModelHelper(ModelState p_modelState)
        {
            ModelState = p_modelState;
        }

        public ModelState ModelState { get; private set; }

        /// <summary>The work centers the current user may use.</summary>
        public HashSet<Guid> HsAllowedWorkCenters { get; set; }
    }

    /// <summary>
    /// Stand-in model of the custom-order work-flow engine: keeps the model state it is given.
    /// </summary>
    public class OrderMainLoadModel
    {
        public OrderMainLoadModel(ModelState p_modelState)
        {
            ModelState = p_modelState;
        }

        public ModelState ModelState { get; private set; }

        public bool IsTrouble { get; set; }
    }
}
