// Stands in for base classes of Infragistics' editors that client code names (by type, and
// through reflection on their private fields, which the stand-ins do not have): the base of the
// editor buttons, of the text editor control, of the embeddable editors that show buttons, and
// of the disposable collections; and the settable Activated flag of a grid cell.
using System.Collections.Generic;
using Infragistics.Shared;
using Infragistics.Win.UltraWinEditors;

namespace Infragistics.Win.UltraWinEditors
{
    /// <summary>Base of the buttons an editor shows at its sides.</summary>
    public abstract class EditorButtonBase : KeyedSubObjectBase
    {
        protected EditorButtonBase() { }
        protected EditorButtonBase(string key) : base(key) { }
    }

    /// <summary>Base of the editor controls that edit text (UltraTextEditor).</summary>
    public abstract class TextEditorControlBase : EditorControlBase
    {
    }
}

namespace Infragistics.Win
{
    /// <summary>Base of the embeddable editors that show editor buttons (EditorWithText).</summary>
    public abstract class EmbeddableEditorButtonBase : EmbeddableEditorBase
    {
        protected EmbeddableEditorButtonBase() { }
        protected EmbeddableEditorButtonBase(DefaultEditorOwner owner) : base(owner) { }
    }
}

namespace Infragistics.Shared
{
    /// <summary>Base of the collections whose items are disposed with them.</summary>
    public abstract class DisposableObjectCollectionBase : SubObjectBase
    {
    }
}

namespace Infragistics.Win.UltraWinGrid
{
    public partial class UltraGridCell
    {
        /// <summary>Whether the cell is the grid's active cell: setting True activates it, False leaves it.</summary>
        public bool Activated
        {
            get { return IsActiveCell; }
            set
            {
                if (value) Activate();
                else if (IsActiveCell) Row.View.CurrentCell = null;
            }
        }
    }
}
