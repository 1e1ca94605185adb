/*
 * Holds the rows of a two-value comparison and an optional load error, and turns that error into a
 * pair of opposite visibilities: the data area shows when no error is set, and the error area
 * shows when one is. Setting LoadException is the only step that changes either visibility, so it
 * also raises change notices for both computed properties.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows;
using Unique.Bindable;

namespace Unique.CAIRS.WPF.Element.DataCompare
{
    /// <summary>
    /// Both visibility properties are computed from LoadException and are never stored, so they
    /// always stay in step with it.
    /// </summary>
    public class ControlViewModel : BasePropertyManager
    {
        private ObservableCollection<ItemViewModel> m_data;

        public ObservableCollection<ItemViewModel> Data
        {
            get { return m_data; }
            set { SetPropertyField(ref m_data, value, nameof(Data)); }
        }

        public Visibility DataVisibility
        {
            get
            {
                if (LoadException == null)
                {
                    return Visibility.Visible;
                }
                else
                {
                    return Visibility.Collapsed;
                }
            }
        }

        private Exception p_loadException;

        public Exception LoadException
        {
            get { return p_loadException; }
            set
            {
                SetPropertyField(ref p_loadException, value, nameof(LoadException));

                // The visibility properties have no setters, so nothing else would raise their
                // change notices; without this call, bindings would keep showing the old state.
                ManageDependentProperties();
            }
        }

        private void ManageDependentProperties()
        {
            this.OnPropertyChanged(nameof(ExceptionVisibility), false);
            this.OnPropertyChanged(nameof(DataVisibility), false);
        }


        public Visibility ExceptionVisibility
        {
            get
            {
                if (LoadException == null)
                {
                    return Visibility.Collapsed;
                }
                else
                {
                    return Visibility.Visible;
                }
            }
        }
    }
}
