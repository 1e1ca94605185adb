/*
 * Action buttons that raise add, change or delete events. Each event carries the view model's
 * active button, and the clicked button is passed as the sender.
 */
using Unique.Framework.StandardDirectory.Model;
using Unique.Framework.StandardDirectory.Model.Def;

using System;

using System.Windows;
using System.Windows.Controls;

using System.Diagnostics;
using System.ComponentModel;

using Unique.CAIRS.WPF.Util;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for StandardDirectoryActionControl.xaml
    /// </summary>
    public partial class StandardDirectoryActionControl : UserControl
    {
        
        public StandardDirectoryActionControl()
        {
            InitializeComponent();
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public StandardSetViewModel ViewModel
        {
            get { return (StandardSetViewModel)this.DataContext; }
            set { this.DataContext = value; }
        }

        /// <summary>
        /// Handlers receive the clicked button as the sender, not this control.
        /// </summary>
        public event EventHandler<ButtonEventArgs> AddButtonClicked;
        private void btnAddNumber_Click(object sender, RoutedEventArgs e)
        {
            ButtonEventArgs args = new ButtonEventArgs();

            args.Button = this.GetButtonFromBinding(sender);
            AddButtonClicked?.Invoke(sender, args);
        }

        /// <summary>
        /// Ignores sender and returns ViewModel.ActiveButton, which is null when no button is
        /// active. The hard cast throws if DataContext is not a StandardSetViewModel.
        /// </summary>
        private ButtonItemViewModel GetButtonFromBinding(object sender)
        {
            return (ButtonItemViewModel)this.ViewModel.ActiveButton;
        }

        public event EventHandler<ButtonEventArgs> ChangeButtonClicked;
        private void btnChangeNumber_Click(object sender, RoutedEventArgs e)
        {
            ButtonEventArgs args = new ButtonEventArgs();

            args.Button = this.GetButtonFromBinding(sender);
            ChangeButtonClicked?.Invoke(sender, args);
        }

        public event EventHandler<ButtonEventArgs> DeleteButtonClicked;
        private void btnDeleteNumber_Click(object sender, RoutedEventArgs e)
        {
            ButtonEventArgs args = new ButtonEventArgs();

            args.Button = this.GetButtonFromBinding(sender);
            DeleteButtonClicked?.Invoke(sender, args);
        }
    }
}
