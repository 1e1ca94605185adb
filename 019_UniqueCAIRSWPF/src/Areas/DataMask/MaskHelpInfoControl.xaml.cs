/*
 * Fills the control's bindable MaskHelpList with help entries for the available masks. The
 * dropdown mask help always comes first, and UCE mask items are appended only when IncludeUCEMask
 * is true. Changing that flag rebuilds the whole list.
 */
using Unique.Framework.DataMask;
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using Unique.Framework.DataMask.MaskType.UCE;

namespace Unique.CAIRS.WPF.Areas.DataMask
{
    /// <summary>
    /// Interaction logic for MaskHelpInfoControl.xaml
    /// </summary>
    public partial class MaskHelpInfoControl : UserControl
    {
        /// <summary>
        /// Starts false, so the constructor's build holds only dropdown entries.
        /// </summary>
        private bool m_IncludeUCEMask = false;
        public MaskHelpInfoControl()
        {
            InitializeComponent();
            BuildMaskHelp();
        }


        private void BuildMaskHelp()
        {
            if (IncludeUCEMask)
            {
                List<MaskItemHelpModel> CasMasks = MaskDropdown.BuildMaskHelp();
                List<BaseUCEMaskItem> UceMasks = MaskUCE.BuildMaskList();
                // Capacity is the sum of both sources. Dropdown entries go in first, then each UCE
                // item is turned into a help entry from its Key and Description.
                List<MaskItemHelpModel> combinedList = new List<MaskItemHelpModel>(CasMasks.Count + UceMasks.Count);
                foreach (MaskItemHelpModel i in CasMasks)
                    combinedList.Add(i);
                foreach (BaseUCEMaskItem i in UceMasks)
                {
                    MaskItemHelpModel mHelpModel = new MaskItemHelpModel(i.Key, i.Description);
                    combinedList.Add(mHelpModel);
                }
                // A new list instance replaces the property value, so WPF raises a change
                // notification for bindings.
                MaskHelpList = combinedList;
            }
            else
                MaskHelpList = MaskDropdown.BuildMaskHelp();

            return;
        }


        public bool IncludeUCEMask
        {
            get { return m_IncludeUCEMask; }
            set
            {
                // Rebuilds only on a real change, so setting the same value does nothing.
                if (m_IncludeUCEMask != value)
                {
                    m_IncludeUCEMask = value;
                    BuildMaskHelp();
                }
                return;
            }
        }

        /// <summary>
        /// Defaults to null, but the constructor fills it right away.
        /// </summary>
        public static readonly DependencyProperty MaskHelpListProperty = DependencyProperty.Register(
            "MaskHelpList", typeof(List<MaskItemHelpModel>), typeof(MaskHelpInfoControl), new PropertyMetadata(null));

        public List<MaskItemHelpModel> MaskHelpList
        {
            get { return (List<MaskItemHelpModel>)GetValue(MaskHelpListProperty); }
            set { SetValue(MaskHelpListProperty, value); }
        }
    }
}
