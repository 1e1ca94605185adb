using System;

namespace Unique.Bindable
{
    /// <summary>
    /// Carries the value whose selection screen was asked for.
    /// </summary>
    public class SelectionRequestedEventArgs : EventArgs
    {
        public SelectionRequestedEventArgs(ISelectCustomData data)
        {
            this.Data = data;
        }

        public ISelectCustomData Data { get; private set; }
    }

    /// <summary>
    /// A text value that is typed or chosen through a selection screen: the editor's button calls
    /// SelectionRequested, and the owner that handles SelectionEvent shows the screen and puts the
    /// chosen text into Value.
    /// </summary>
    [Serializable]
    public class SelectableTextField : SimpleField<string>, ISelectCustomData
    {
        [field: NonSerialized]
        public event EventHandler<SelectionRequestedEventArgs> SelectionEvent;

        public void SelectionRequested()
        {
            this.SelectionEvent?.Invoke(this, new SelectionRequestedEventArgs(this));
        }
    }
}
