using System;
using System.Collections.Generic;
using Unique.Bindable;
using Unique.Framework.StandardDirectory.Model;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// One button of the standard set shown on the set's image: its data (StandardButton row,
    /// features, directory number), whether it is the selected one and whether it was dropped
    /// because the set type no longer has it.
    /// </summary>
    public class ButtonItemViewModel : BasePropertyManager
    {
        private StandardSetViewModel m_owner;

        public ButtonItemViewModel()
        {
            // Selecting a button is not a change of the set.
            DefaultTrackChangesValue = false;
        }

        /// <summary>
        /// Raised when the button gets other data.
        /// </summary>
        public event EventHandler<ChangeEventArgs> ButtonDataChanged;

        public ButtonDataModel Data
        {
            get { return m_data; }
            set
            {
                if (SetPropertyField(ref m_data, value, "Data"))
                {
                    ButtonDataChanged?.Invoke(this, new ChangeEventArgs(ChangeEventArgs.ReasonForChange.DataChanged));
                }
            }
        }
        private ButtonDataModel m_data;

        /// <summary>
        /// The StandardButton row's GUID; empty while the button has no row.
        /// </summary>
        public Guid GUID
        {
            get { return m_data?.DTO?.GUID ?? Guid.Empty; }
        }

        public short ButtonNumber
        {
            get { return m_data?.ButtonNumber ?? 0; }
        }

        public byte ButtonType
        {
            get { return m_data?.ButtonType ?? 0; }
        }

        /// <summary>
        /// The number of the set type's physical button this button sits on (several virtual
        /// buttons can share one); the button's own number when the set type is not loaded.
        /// </summary>
        public short PhysicalButton
        {
            get
            {
                if (m_data?.SetTypeButtonDTO != null) return m_data.SetTypeButtonDTO.PhysicalButtonNumber;
                return ButtonNumber;
            }
        }

        /// <summary>
        /// The directory number shown on the button.
        /// </summary>
        public string DirectoryNumber
        {
            get { return m_data?.Directory?.DTO?.StandardDirectoryNumber ?? string.Empty; }
        }

        /// <summary>
        /// True when the set type no longer has this button; the button is then left off the pages
        /// and its row is deleted on save.
        /// </summary>
        public bool IsDeleted
        {
            get { return m_isDeleted; }
            set
            {
                if (m_isDeleted == value) return;
                m_isDeleted = value;
                if (m_data != null) m_data.IsDeleted = value;
                m_deletedChanged = true;
                OnPropertyChanged("IsDeleted", false);
            }
        }
        private bool m_isDeleted;
        private bool m_deletedChanged;

        public override bool HasChanges
        {
            get { return m_deletedChanged || (m_data != null && m_data.HasChanges); }
            set
            {
                m_deletedChanged = value;
                if (m_data != null) m_data.HasChanges = value;
            }
        }

        /// <summary>
        /// Selecting a button (on the image) makes it the set's active button.
        /// </summary>
        public bool IsSelected
        {
            get { return m_isSelected; }
            set
            {
                if (m_isSelected == value) return;
                m_isSelected = value;
                OnPropertyChanged("IsSelected", false);
                if (value) m_owner?.SelectionChanged(this);
            }
        }
        private bool m_isSelected;

        /// <summary>
        /// Called when the set made this its active button: it shows as selected and no other
        /// button of the set does.
        /// </summary>
        public void SetAsActive()
        {
            if (m_owner?.ButtonList != null)
            {
                foreach (ButtonItemViewModel other in m_owner.ButtonList)
                {
                    if (other == this || !other.m_isSelected) continue;
                    other.m_isSelected = false;
                    other.OnPropertyChanged("IsSelected", false);
                }
            }
            if (!m_isSelected)
            {
                m_isSelected = true;
                OnPropertyChanged("IsSelected", false);
            }
        }

        /// <summary>
        /// The loaded records of the button's directory number, for the detail pane.
        /// </summary>
        public ModelState ResolveModelState
        {
            get { return m_data?.Directory?.RelatedModelState; }
        }

        /// <summary>
        /// Marks the button deleted when the new set type has no button of the same number and type.
        /// </summary>
        public void DeleteIfNoMatch(SetTypeDataModel setType)
        {
            if (setType?.ButtonList == null) return;
            foreach (ButtonDataModel candidate in setType.ButtonList)
            {
                if (candidate.ButtonNumber == ButtonNumber && candidate.ButtonType == ButtonType) return;
            }
            IsDeleted = true;
        }

        /// <summary>
        /// Gives the button the features the template sets for the button of the same number and
        /// type.
        /// </summary>
        public void UpdateSetTemplate(SetTemplateModel template, FeaturePickListModel pickList)
        {
            if (template == null || m_data?.FeatureSet == null || IsDeleted) return;
            var templateButton = template.FindButton(ButtonNumber, ButtonType);
            if (templateButton == null) return;
            if (m_data.FeatureSet.PickList == null) m_data.FeatureSet.LoadSelection(pickList);
            m_data.FeatureSet.ApplyTemplateFeatures(template.GetButtonFeatures(templateButton.GUID));
        }

        /// <summary>
        /// Puts a button's data into the list. When the list already holds buttons (a set type
        /// merged into a loaded set), the set type data goes to the first button that stays with
        /// the same number and type; only data without such a button is added as a new button.
        /// </summary>
        public static ButtonItemViewModel AddButton(StandardSetViewModel owner, IList<ButtonItemViewModel> list, ButtonDataModel data, bool alreadyHasButtons)
        {
            if (alreadyHasButtons)
            {
                foreach (ButtonItemViewModel existing in list)
                {
                    ButtonDataModel existingData = existing.m_data;
                    if (existingData == null || existing.IsDeleted) continue;
                    if (existingData.ButtonNumber != data.ButtonNumber || existingData.ButtonType != data.ButtonType) continue;
                    existingData.SetTypeButtonDTO = data.SetTypeButtonDTO;
                    existingData.VirtualButtonDTO = data.VirtualButtonDTO;
                    existing.OnPropertyChanged("PhysicalButton", false);
                    return existing;
                }
            }

            ButtonItemViewModel button = new ButtonItemViewModel();
            button.m_owner = owner;
            button.m_data = data;
            list.Add(button);
            return button;
        }
    }
}
