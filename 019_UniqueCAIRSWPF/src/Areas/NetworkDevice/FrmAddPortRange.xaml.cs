/*
 * Lets the user describe a range of network device ports to add and hands it to whoever listens.
 * ShowForm builds an AddRangeViewModel, binds it as DataContext and opens the window. Initialize
 * fills the fixed port mode list and starts an asynchronous load of port types. The add button
 * checks the start port and total, raises AddRangeClicked with the whole view model and closes the
 * window. The two text boxes block keystrokes that fail a numeric check.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Forms.Integration;
using Unique.CAIRS.WPF.Base;
using Unique.Bindable;
using Unique.DTO.Table.NetworkDevicePort;
using Unique.Framework.NetworkDevice;
using System.Collections.ObjectModel;
using Unique.Utilities;
using Unique.CAIRS.WPF.Helper;

namespace Unique.CAIRS.WPF.Areas.NetworkDevice
{
    /// <summary>
    /// Wraps a PortMode value so it can be listed and selected; ToString returns the enum name,
    /// which is the text shown for an item without a template.
    /// </summary>
    public class PortModeViewModel
    {
        public PortModeViewModel(PortMode p_PortMode)
        {
            Value = p_PortMode;
        }
        public PortMode Value { get; set; }
        public override string ToString()
        {
            return Value.ToString();
        }
    }

    public class AddRangeViewModel : BasePropertyManager
    {

        private ObservableCollection<NetworkDropModel> m_LstPortType;

        private System.Collections.Generic.List<PortModeViewModel>
            m_LstPortMode;

        public void Initialize()
        {

            IsWorking = true;
            // The Access entry is the same instance stored in PortMode and placed first in the
            // list, so the default selection matches a list item by reference.
            PortMode = new PortModeViewModel(Unique.DTO.Table.NetworkDevicePort.PortMode.Access);
            LstPortMode = new System.Collections.Generic.List<PortModeViewModel>();
            LstPortMode.Add(PortMode);
            LstPortMode.Add(new PortModeViewModel(Unique.DTO.Table.NetworkDevicePort.PortMode.DropNetwork));
            LstPortMode.Add(new PortModeViewModel(Unique.DTO.Table.NetworkDevicePort.PortMode.Remote));
            LstPortMode.Add(new PortModeViewModel(Unique.DTO.Table.NetworkDevicePort.PortMode.Trunk));
            LstPortMode.Add(new PortModeViewModel(Unique.DTO.Table.NetworkDevicePort.PortMode.NotUsed));

            // Port types are fetched asynchronously, so LstPortType stays null until
            // ListPortTypeCompleted runs.
            ModelState _state = new ModelState("NetworkDevicePort.LIST.PortType");
            WinController.TransferControlAsync(ref _state, ListPortTypeCompleted);
        }

        /// <summary>
        /// Completion callback for the port type load. On failure it only reports the exception and
        /// leaves LstPortType unset. On success it expects a list under the "ReturnValue" key of
        /// the returned ModelState and copies it into a new ObservableCollection.
        /// </summary>
        private void ListPortTypeCompleted(object sender, Unique.Utilities.ModelState e)
        {
            if (e.Exception != null)
            {
                MessageBox.Show("Failed to load port type dropdown: " + e.Exception.ToString());
            }
            else
            {
                var lstPortTypes = (System.Collections.Generic.List<NetworkDropModel>) e.HashTable["ReturnValue"];
                LstPortType = new ObservableCollection<NetworkDropModel>(lstPortTypes);

            }
        }
        public ObservableCollection<NetworkDropModel> LstPortType
        {
            get => m_LstPortType;
            // Assigned through SetPropertyField, as LstPortMode is, because this list is replaced
            // after the view model is already bound.
            set => SetPropertyField(ref m_LstPortType, value);
        }

        public NetworkDropModel PortType { get; set; }
        public System.Collections.Generic.List<PortModeViewModel> LstPortMode
        {
            get => m_LstPortMode;
            set => SetPropertyField(ref m_LstPortMode, value);
        }
        public PortModeViewModel PortMode { get; set; }
        /// <summary>
        /// Plain auto-properties that the bindings fill and BtnAddRange_Click reads on submit. In
        /// the nullable numbers, null means the box was left empty.
        /// </summary>
        public int? StartPortNumber { get; set; }
        public int? TotalPorts { get; set; }
        public bool IsWorking { get; set; }
        public bool IsReserved { get; set; }
        public string Description { get; set; }
    }

    /// <summary>
    /// Carries the whole view model, so listeners read every field the user entered.
    /// </summary>
    public class AddRangeEventArgs : EventArgs
    {
        public AddRangeViewModel ViewModel { get; set; }

    }
    /// <summary>
    /// Interaction logic for FrmAddPortRange.xaml
    /// </summary>
    public partial class FrmAddPortRange : Window
    {
        public event EventHandler<AddRangeEventArgs> AddRangeClicked;

        public FrmAddPortRange()
        {
            this.InitializeComponent();
            // Lets keyboard input reach this WPF window when it is opened modelessly from a
            // Windows Forms host.
            ElementHost.EnableModelessKeyboardInterop(this);
        }
        /// <summary>
        /// Each call creates and initializes a fresh view model before binding, so earlier entries
        /// are not kept. Show opens the window modelessly.
        /// </summary>
        public void ShowForm()
        {
            AddRangeViewModel viewModel = new AddRangeViewModel();
            viewModel.Initialize();
            this.DataContext = viewModel;
            this.Show();
        }

        private void BtnAddRange_Click(object sender, RoutedEventArgs e)
        {
           
           

            AddRangeEventArgs _args = new AddRangeEventArgs();
            _args.ViewModel = (AddRangeViewModel)this.DataContext;
            

            if (!_args.ViewModel.StartPortNumber.HasValue)
            {
                MessageBox.Show("Please enter a starting port.");
                return;
            }

            // GetValueOrDefault turns a null total into 0, so both an empty box and 0 are
            // rejected.
            if (_args.ViewModel.TotalPorts.GetValueOrDefault() < 1)
            {
                MessageBox.Show("Please enter a port total between 1 and 999.");
                return;
            }

            // Listeners get the event before the window closes and can still read the bound view
            // model.
            AddRangeClicked(sender, _args);
            this.Close();

        }

        private void TxtStartPort_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            ValidateNumericText(e);
        }

        /// <summary>
        /// Setting Handled in PreviewTextInput stops the typed text from reaching the box. The text
        /// is blocked unless it passes IsNumber, converts with TryInteger back to the identical
        /// string, and is not negative.
        /// </summary>
        void ValidateNumericText(TextCompositionEventArgs e)
        {
            if (!e.Text.IsNumber())
                e.Handled = true;

            var _val = e.Text.TryInteger();

            if (_val.ToString() != e.Text)
                e.Handled = true;

            if (_val < 0)
                e.Handled = true;
        }

        private void TxtTotalPorts_PreviewTextInput(object sender, TextCompositionEventArgs e)
        {
            ValidateNumericText(e);
        }
    }
}
