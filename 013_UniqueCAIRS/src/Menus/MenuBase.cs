/*
 * Base class for the menu nodes here. The constructor derives Key, DBKey and the captions from its
 * two arguments, enables both product flags, and then calls the virtual AddChildListItems and
 * AddViewListItems hooks. Subclasses declare children and views by overriding those hooks, and
 * pass each view name to DoSearchGroup and DoSecurityLimits, which return null unless overridden.
 */
using System.Collections.Generic;
using Unique.Meta.Menu;
using Unique.Meta.MetaSearch;
using Unique.Meta.Util;

namespace Unique.CAIRS.Menus
{
    public abstract class MenuBase : StandardMenuItem
    {
        public MenuBase(string key, string MenuCaption)
        {
            Key = Builder.CleanKey(key, false);
            DBKey = key;
            Caption = MenuCaption;
            DefaultCaption = MenuCaption;
            EnabledInCairs7 = true;
            EnabledInCairsDotNet = true;
            // These virtual calls run before the subclass constructor body. Overrides can see Key,
            // DBKey and the captions set above, but not fields the subclass assigns afterwards.
            // Children are added before views.
            AddChildListItems();
            AddViewListItems();
        }

        public void AddChildListItem(MenuBase item)
        {
            // Only the cleaned key string is stored. The child's own constructor has already
            // cleaned item.Key once.
            ChildMenuList.Add(Builder.CleanKey(item.Key, false));
        }

        public virtual void AddChildListItems()
        {
        }

        public virtual void AddViewListItems()
        {
        }

        internal MenuView AddViewListItem(string ViewName, string DisplayKey, string ActionKey, string SchemaKey,
            List<SecurityMenuLimitAssociation> SecurityLimitList, Group SearchGroup)
        {
            MenuView view = new MenuView();
            view.ViewName = ViewName;
            view.DisplayKey = DisplayKey;
            view.ActionKey = ActionKey;
            view.SchemaKey = SchemaKey;
            view.SecurityLimitList = SecurityLimitList;
            view.SearchGroup = SearchGroup;
            ViewList.Add(view);
            return view;
        }

        internal virtual Group DoSearchGroup(string key)
        {
            return null;
        }

        internal virtual List<Group> AddGroupsToSearchGroup(string key)
        {
            return new List<Group>();
        }

        internal virtual List<SecurityMenuLimitAssociation> DoSecurityLimits(string key)
        {
            return null;
        }
    }
}
