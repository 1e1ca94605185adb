// Stand-in for the component definitions of the custom-order work-flow engine (for each
// work-order component type: the association and drop-down tables and fields, and the list
// actions a preventive maintenance job uses for it). No part holds the engine; the lookup does
// no work.
using System;
using Unique.Utilities;

namespace Unique.Framework.Orders.CustomBO.Component.Definition
{
    /// <summary>Stand-in: the definition of one component type.</summary>
    public interface IComponentDefinition
    {
        PmjProperties PmjProps { get; }
    }

    /// <summary>Stand-in model: the preventive maintenance job settings of a component type, as given.</summary>
    public class PmjProperties
    {
        public string MainAction { get; set; }
        public string CompAssocSubActiob { get; set; }
        public string AssocTableName { get; set; }
        public string FnForParentAssocGuid { get; set; }
        public string FnForItemAssocGuid { get; set; }
        public string DropTableName { get; set; }
        public string FnDropGuid { get; set; }
        public string FnDropDownField { get; set; }
        public bool ExcludeTableNameInDropdown { get; set; }
        public string OverrideCaption { get; set; }
    }

    /// <summary>
    /// Stand-in: the custom-order work-flow engine is not part of this build, so no component
    /// definition can be looked up; the lookup throws to say so.
    /// </summary>
    public static class ComponentDefinition
    {
        public static IComponentDefinition GetDefinition(Enum componentType)
        {
            throw new UniqueException("The custom-order work-flow engine is not part of this build.");
        }
    }
}
