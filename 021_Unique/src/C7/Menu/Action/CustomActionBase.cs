namespace Unique.C7.Menu.Action
{
    /// <summary>
    /// An action that a menu offers besides its views (StandardMenuItem.CustomActions). It goes into
    /// the menu's metadata under its Key, the name of the action's class.
    /// </summary>
    public class CustomActionBase
    {
        public CustomActionBase()
        {
            Key = GetType().Name;
        }

        public string Key { get; set; }
    }
}
