/*
 * Delegate types for client events: after a cell update and when a value is applied (both with
 * ApplyValueEventArgs), after data loads, and when focus changes.
 */
using Unique.Utilities;

namespace Unique.Framework.MetaAssoc.Client
{
    public delegate void AfterCellUpdatedEventHandler(object sender, ApplyValueEventArgs e);
    public delegate void AfterDataLoadedEventHandler(object sender, ModelEventArgs e);
    public delegate void ApplyValueEventHandler(object sender, ApplyValueEventArgs e);
    public delegate void FocusChangedEventHandler(object sender, FocusChangedEventArgs e);
}
