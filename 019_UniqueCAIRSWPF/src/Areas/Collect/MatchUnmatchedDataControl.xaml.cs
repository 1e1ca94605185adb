/*
 * Code-behind for an unmatched-data list: a row button click moves ViewModel.LineNumber to that
 * row's position in DataBuffer.DataList.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.WPF.Util;
using Unique.Framework.Collect;

namespace Unique.CAIRS.WPF.Areas.Collect {

  /// <summary>
  /// Interaction logic for MatchUnmatchedDataControl.xaml
  /// </summary>
  public partial class MatchUnmatchedDataControl : UserControl {

    public MatchUnmatchedDataControl() {
      InitializeComponent();
    }

    public MatchSetupViewModel ViewModel {
      get { return (MatchSetupViewModel) this.DataContext; }
      set { this.DataContext = value; }
    }

    private MatchDataItemViewModel GetSelectionFromSender(object sender) {
      return (sender as Control).DataContext as MatchDataItemViewModel;
    }

    private void btnData_Click(object sender, RoutedEventArgs e) {
      MatchDataItemViewModel viewModel = GetSelectionFromSender(sender);

      // Finds the clicked item by reference in the shared DataList; -1 means it is absent and no
      // move happens.
      int pos = ViewModel.DataBuffer.DataList.IndexOf(viewModel);
      if (pos > -1) {
        ViewModel.LineNumber = pos + 1;
      }
    }

  }
}
