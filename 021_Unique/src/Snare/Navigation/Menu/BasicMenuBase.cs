/*
 * Abstract base for a menu node that keeps its parent and builds its child list on demand.
 * Subclasses supply Key, Caption, Description and FillChildren.
 */
using System.Collections.Generic;
using System.Web;
using Unique.Utilities;
using Unique.Cairs.ComponentModel;
using Unique.Utilities.ORM;
using Unique.Utilities.Menu;

namespace Unique.Snare.Navigation.Menu
{
    public abstract class BasicMenuBase : IBasicMenu
    {
        private List<IBasicMenu> m_children;

        protected abstract void FillChildren(List<IBasicMenu> lstChildMenu);

        public BasicMenuBase(IBasicMenu parentMenu)
        {
            Parent = parentMenu;
        }
        public IBasicMenu Parent { get; private set; }

        /// <summary>
        /// FillChildren runs once, on first access; later reads return the same list, so children
        /// added afterwards must be added to it directly.
        /// </summary>
        public List<IBasicMenu> Children
        {
            get
            {
                if (m_children == null)
                {
                    m_children = new List<IBasicMenu>();
                    FillChildren(m_children);
                }

                return m_children;
            }
        }

        /// <summary>
        /// Always returns null.
        /// </summary>
        public IActionSecurityGroup RelatedActions()
        {
            return null;
        }

        public abstract string Key { get; }
        public abstract string Caption { get; }
        public abstract string Description { get; }
    }
}
