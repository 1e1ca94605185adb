/*
 * A selectable view model that raises IsSelectedChanged after IsSelected is assigned, but only
 * when the base SetPropertyField returns true for that assignment.
 */
using System;

namespace Unique.Model
{
    public class SelectedViewModel : Bindable.SimpleBasePropertyManager, ISelectedModel
    {
        public event EventHandler IsSelectedChanged;

        protected void OnIsSelectedChanged()
        {
            this.IsSelectedChanged?.Invoke(this, EventArgs.Empty);
        }

        private bool m_IsSelected;

        public virtual bool IsSelected
        {
            get { return this.m_IsSelected; }
            set
            {
                if (base.SetPropertyField(ref m_IsSelected, value, nameof(IsSelected)))
                {
                    this.OnIsSelectedChanged();
                }
            }
        }        
    }
}
