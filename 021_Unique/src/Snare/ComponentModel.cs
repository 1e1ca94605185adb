using System.Collections.Generic;
using Unique.Utilities.Menu;

namespace Unique.Cairs.ComponentModel
{
    /// <summary>
    /// A node of the navigation menu (Snare/Navigation/Menu/BasicMenuBase.cs implements it): its key,
    /// caption and description, its parent and children, and the actions that secure it.
    /// </summary>
    public interface IBasicMenu
    {
        IBasicMenu Parent { get; }
        List<IBasicMenu> Children { get; }
        IActionSecurityGroup RelatedActions();
        string Key { get; }
        string Caption { get; }
        string Description { get; }
    }

    /// <summary>
    /// A list query that ListQueryForModel (Snare/Navigation/Model/Query/QueryBuilder.cs) makes for a model.
    /// </summary>
    public interface IListQuery
    {
    }
}
