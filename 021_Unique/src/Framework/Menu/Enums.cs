/*
 * Contracts for menus: an action item with visibility, text, images and its action set; an action
 * set holding the keys for list, save, add, delete, modify and select; menu metadata that loads
 * data, optionally asynchronously, raises DataLoaded and hands out views and actions; and a view
 * item with a key and display text.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using Unique.Meta;

using Unique.Utilities.MetaGroupTopology;

namespace Unique.Framework.Menu
{
    public interface IActionMenuItem
    {
        bool Visible { get; set; }
        bool Enabled { get; set; }
        string ActionKey { get; set; }
        string Text { get; set; }
        IActionSetBase ActionSet { get; set; }
        /// <summary>
        /// Image-list indexes, kept apart from the object-typed images below.
        /// </summary>
        int ImageIndexLarge { get; set; }
        int ImageIndexSmall { get; set; }
        /// <summary>
        /// Typed as object, so the interface is bound to no UI toolkit's image type.
        /// </summary>
        object LargeImage { get; set; }
        object SmallImage { get; set; }
        string Description { get; set; }
    }

    public interface IActionSetBase
    {
        string ListActionKey { get; set; }
        string FullSaveActionKey { get; set; }
        string AddActionKey { get; set; }
        string AddBeginActionKey { get; set; }
        string DeleteActionKey { get; set; }
        string ModifyActionKey { get; set; }
        string SelectActionKey { get; set; }
        string CustomCaption { get; set; }
        /// <summary>
        /// Read-only, unlike the other keys, so the implementation decides which key is primary.
        /// </summary>
        string PrimaryActionKey { get; }
        /// <summary>
        /// Tells whether the given key is one of the keys this set holds.
        /// </summary>
        bool ContainsActionKey(string actionKey);
    }

    public interface IBaseMenuMetaData
    {
        Utilities.Menu.IActionSecurityGroup RelatedActions();
        void LoadData(bool loadAsync);
        /// <summary>
        /// Raised when data loading finishes, which is how callers of LoadData learn the result.
        /// </summary>
        event EventHandler<DataLoadedEventArgs> DataLoaded;
        List<IViewItem> GetViews();
        List<IActionMenuItem> GetActions();
    }


    public interface IViewItem
    {
        string Key { get; set; }
        string DisplayText { get; set; }
    }
}
