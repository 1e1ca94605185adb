using System;
using Unique.Bindable;
using Unique.Framework.Connectivity.Model;

namespace Unique.CAIRS.WPF.Areas.Facilities.Connectivity
{
    /// <summary>
    /// The view model of an item's connectivity records (Data, a MultipleConnectivityModel) for
    /// the connectivity controls: the caption of the item they belong to (PrimaryCaption), the
    /// error of a failed load (LoadException), and the selection changes of its records
    /// (SelectedItemChanged, cancelable, raised for every change of Data.SelectedItem).
    /// </summary>
    public class MultipleConnectivityViewModel : SimpleBasePropertyManager
    {
        private MultipleConnectivityModel m_Data;
        private string m_PrimaryCaption;
        private Exception m_LoadException;

        public event EventHandler<SelectedItemChangedEventArgs> SelectedItemChanged;

        public MultipleConnectivityModel Data
        {
            get { return m_Data; }
            set
            {
                if (ReferenceEquals(m_Data, value)) return;
                if (m_Data != null) m_Data.SelectedItemChanged -= Data_SelectedItemChanged;
                m_Data = value;
                if (m_Data != null) m_Data.SelectedItemChanged += Data_SelectedItemChanged;
                OnPropertyChanged(nameof(Data));
                OnPropertyChanged(nameof(HasChanges));
            }
        }

        public string PrimaryCaption
        {
            get { return m_PrimaryCaption; }
            set { SetPropertyField(ref m_PrimaryCaption, value); }
        }

        public Exception LoadException
        {
            get { return m_LoadException; }
            set { SetPropertyField(ref m_LoadException, value); }
        }

        /// <summary>A saved record was removed or a record (not skipped) has changes.</summary>
        public bool HasChanges
        {
            get { return m_Data != null && m_Data.HasChanges; }
        }

        private void Data_SelectedItemChanged(object sender, SelectedItemChangedEventArgs e)
        {
            SelectedItemChanged?.Invoke(this, e);
            OnPropertyChanged("SelectedItem");
        }

        /// <summary>Removes the selected record (a saved one is deleted by the next save); the first remaining record becomes selected.</summary>
        public void DeleteCurrent()
        {
            if (m_Data?.SelectedItem == null) return;
            m_Data.Delete(m_Data.SelectedItem);
            OnPropertyChanged(nameof(HasChanges));
        }

        /// <summary>The records were saved: their changes are accepted.</summary>
        public void AcceptChanges()
        {
            if (m_Data == null) return;
            m_Data.AcceptChanges();
            OnPropertyChanged(nameof(HasChanges));
        }
    }
}
