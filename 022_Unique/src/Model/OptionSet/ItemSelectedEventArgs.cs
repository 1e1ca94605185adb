using System;

namespace Unique.Model.OptionSet
{
    /// <summary>
    /// The option the user chose.
    /// </summary>
    public class ItemSelectedEventArgs : EventArgs
    {
        public OptionSetItem SelectedItem { get; set; }
    }
}
