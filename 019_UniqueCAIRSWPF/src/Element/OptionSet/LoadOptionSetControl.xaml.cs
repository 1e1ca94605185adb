using System.Windows;
using System.Windows.Controls;
using Unique.Framework.MetaAssoc.Client;
using Unique.Meta.BaseRule;
using Unique.Model.OptionSet;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Element.OptionSet
{
    /// <summary>
    /// Shown in place of a record that cannot be loaded until the user picks what kind of record
    /// it is: lists the OptionSetList the data layer put under "Data" of the ModelState and
    /// passes the chosen option to the form through MetaFormEditManager.LoadParameterSelected.
    /// The control edits no data, so it never has changes and always validates.
    /// </summary>
    public partial class LoadOptionSetControl : UserControl, IMetaEditControl
    {
        private ModelState m_modelState;

        public LoadOptionSetControl()
        {
            InitializeComponent();
            GotFocus += (s, e) => FocusChanged?.Invoke(this, new FocusChangedEventArgs(this, true));
            LostFocus += (s, e) => FocusChanged?.Invoke(this, new FocusChangedEventArgs(this, false));
        }

        public string TableName
        {
            get { return m_modelState?.HashTable["Table_Name"] as string; }
        }

        public RuleSet MetaRuleSet
        {
            get { return m_modelState?.HashTable["Metadata_RuleSet"] as RuleSet; }
        }

        public MetaFormEditManager MetaEditManager { get; set; }

        public bool HasChanges
        {
            get { return false; }
        }

        public string SyncronizationKey
        {
            get { return string.Empty; }
        }

        public event FocusChangedEventHandler FocusChanged;
        public event ApplyValueEventHandler ApplyRelatedValue;
        public event InitNewRecordEventHandler InitNewRecord;
        public event AfterDataLoadedEventHandler AfterDataLoaded;

        public void AfterInitialize()
        {
        }

        public void AfterLoadData(ModelState p_modelState)
        {
            m_modelState = p_modelState;
            var optionSet = p_modelState?.HashTable["Data"] as OptionSetList;
            txtCaption.Text = optionSet?.Caption ?? p_modelState?.HashTable["Metadata_DataCaption"] as string;
            txtHelp.Text = optionSet?.HelpText;
            txtHelp.Visibility = string.IsNullOrEmpty(txtHelp.Text) ? Visibility.Collapsed : Visibility.Visible;
            lstOptions.ItemsSource = optionSet?.Options;
            AfterDataLoaded?.Invoke(this, new ModelEventArgs(p_modelState));
        }

        public void RemoveFromParent()
        {
            FocusChanged = null;
            ApplyRelatedValue = null;
            InitNewRecord = null;
            AfterDataLoaded = null;
        }

        public void ApplyNewRecordValues(InitNewRecordEventArgs e)
        {
        }

        public void CommitPendingChanges()
        {
        }

        public bool TryApplyValue(ApplyValueEventArgs e)
        {
            return false;
        }

        public bool ValidateData(bool showError)
        {
            return true;
        }

        private void lstOptions_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            var item = lstOptions.SelectedItem as OptionSetItem;
            if (item == null)
                return;
            MetaEditManager?.OnLoadParameterSelected(this, new ItemSelectedEventArgs { SelectedItem = item });
        }
    }
}
