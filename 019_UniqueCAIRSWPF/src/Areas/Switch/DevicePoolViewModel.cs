/*
 * Backs the device pool grid: it holds the wrapped DTO list and switches between the data panel
 * and an error panel through DataVisible and ExceptionVisible. It also reports which rows have
 * changed, for saving. Setting List or LoadError updates the visibility properties, but only when
 * SetPropertyField reports that the value changed. ToggleIncludeInSwitch sets IncludeinSync on
 * every row and then replaces the collection.
 */
using System;
using System.Collections.ObjectModel;
using System.Collections.Generic;
using System.Linq;
using Unique.Bindable;
using Unique.DTO.Model;
using System.Windows;
using Unique.DTO.Table.CiscoDevicePool;
namespace Unique.CAIRS.WPF.Areas.Switch
{
    public class DevicePoolViewModel :BasePropertyManager
    {
        private ObservableCollection<DTOStateWrapper<DTOBasic>> m_List;
        private Exception m_LoadError;
        private Visibility m_ExceptionVisible;
        private Visibility m_DataVisible;


        /// <summary>
        /// Starts with the data panel shown and the error panel hidden, even though List is still
        /// null.
        /// </summary>
        public DevicePoolViewModel()
        {
            m_DataVisible = Visibility.Visible;
            m_ExceptionVisible = Visibility.Collapsed;
        }

        
        public ObservableCollection<DTOStateWrapper<DTOBasic>> List
        {
            get { return m_List; }
            set
            {
                if (this.SetPropertyField(ref m_List, value, "List"))
                {
                    // A null list hides the data panel; any list, even an empty one, shows it.
                    if (value == null)
                    {
                        DataVisible = Visibility.Collapsed;
                    }
                    else
                    {
                        DataVisible = Visibility.Visible;
                    }
                }
            }
        }

        /// <summary>
        /// Returns false for a null list. Otherwise it returns true at the first wrapper that
        /// reports HasAnyChanges, without checking the rest.
        /// </summary>
        public bool HasDTOChanges
        {
            get
            {
                if (m_List == null) return false;

                foreach (DTOStateWrapper<DTOBasic> dtoWrapped in m_List)
                {
                    if (dtoWrapped.HasAnyChanges) return true;
                }
                return false;
            }
        }

        /// <summary>
        /// Iterates m_List with no null check. CiscoDevicePool.Save calls it only after HasChanges
        /// is true, which requires a non-null list. Rows keep their list order.
        /// </summary>
        public List<DTOStateWrapper<DTOBasic>> GetChanges()
        {
            List<DTOStateWrapper<DTOBasic>> dtoChanged = new List<DTOStateWrapper<DTOBasic>>();
            foreach (DTOStateWrapper<DTOBasic> dtoWrapped in m_List)
            {
                if (dtoWrapped.HasAnyChanges)
                {
                    dtoChanged.Add(dtoWrapped);
                }
            }
            return dtoChanged;
        }

        #region LoadError
        
        public Exception LoadError
        {
            get { return m_LoadError; }
            set
            {
                if (this.SetPropertyField(ref m_LoadError, value, "LoadError"))
                {
                    // Clearing the error only hides the error panel; DataVisible stays collapsed
                    // until a new list is assigned.
                    if (value == null)
                    {
                        ExceptionVisible = Visibility.Collapsed;
                    }
                    else
                    {
                        DataVisible = Visibility.Collapsed;
                        ExceptionVisible = Visibility.Visible;
                    }
                }
            }
        }

        public Visibility ExceptionVisible
        {
            get { return m_ExceptionVisible; }
            set
            {
                this.SetPropertyField(ref m_ExceptionVisible, value, "ExceptionVisible");
            }
        }

        public Visibility DataVisible
        {
            get { return m_DataVisible; }
            set
            {
                this.SetPropertyField(ref m_DataVisible, value, "DataVisible");
            }
        }
        #endregion

        #region Toggle List Selection

        public void ToggleIncludeInSwitch()
        {
            if (m_List == null || m_List.Count == 0) return;

            // The direction comes from the first row alone. For rows [true, false, true] the first
            // is true, so every row becomes false; for [false, true] every row becomes true.
            bool isIncluded = !(m_List.First().DTO.IncludeinSync);

            foreach (DTOStateWrapper<DTOBasic> dtoWrapped in m_List)
            {
                dtoWrapped.DTO.IncludeinSync = isIncluded;
            }

            // Recreate Collection - to cause WPF Update
            this.List = new ObservableCollection<DTOStateWrapper<DTOBasic>>(m_List);
        }

        #endregion
    }
}
