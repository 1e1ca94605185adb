/*
 * Code-behind for a raw-data view: it forwards button, menu and text-box events to the
 * MatchSetupViewModel held in the control's DataContext. Record navigation and text-selection
 * changes run inside try/catch blocks that report failures through Message.ShowError. The copy
 * menu items read the current selection from ViewModel.ActiveData.SelectedItem and put it on the
 * clipboard. Play, stop and refresh call the view model with no error handling.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using Unique.CAIRS.WPF.Util;
using Unique.Framework.Collect;

namespace Unique.CAIRS.WPF.Areas.Collect {
  /// <summary>
  /// Interaction logic for MatchRawDataControl.xaml
  /// </summary>
  public partial class MatchRawDataControl : UserControl {

    public MatchRawDataControl() {
      InitializeComponent();
    }

    /// <summary>
    /// The getter casts DataContext directly, so a DataContext of any other non-null type throws
    /// InvalidCastException; the setter replaces the DataContext the XAML bindings read from.
    /// </summary>
    public MatchSetupViewModel ViewModel {
      get { return (MatchSetupViewModel) this.DataContext; }
      set { this.DataContext = value; }
    }

    /// <summary>
    /// Each row's control carries its own MatchDataItemViewModel as DataContext; 'as' yields null
    /// when the sender's DataContext is some other type.
    /// </summary>
    private MatchDataItemViewModel GetSelectionFromSender(object sender) {
      return (sender as Control).DataContext as MatchDataItemViewModel;
    }

    void btnFirst_Click(object sender, RoutedEventArgs e) {
      try {
        ViewModel.MoveFirst();
      } catch (Exception ex) {
        Message.ShowError(ex);
      }
    }

    void btnPrev_Click(object sender, RoutedEventArgs e) {
      try {
        ViewModel.MovePrevious();
      } catch (Exception ex) {
        Message.ShowError(ex);
      }
    }
        
    void btnNext_Click(object sender, RoutedEventArgs e) {
      try {
        ViewModel.MoveNext();
      } catch (Exception ex) {
        Message.ShowError(ex);
      }
    }

    void btnLast_Click(object sender, RoutedEventArgs e) {
      try {
        ViewModel.MoveLast();
      } catch (Exception ex) {
        Message.ShowError(ex);
      }
    }

    private void txtData_SelectionChanged(object sender, RoutedEventArgs e) {
      try {
        TextBox txtBox = sender as TextBox;
        // The row item is sent along with the selection so the view model knows which data item
        // the selected text, start and length belong to.
        MatchDataItemViewModel viewModel = GetSelectionFromSender(sender);
        ViewModel.TextSelectionChanged(viewModel, txtBox.SelectedText, txtBox.SelectionStart, txtBox.SelectionLength);
      } catch (Exception ex) {
        Message.ShowError(ex);
      }
    }

    private void mnuCopyText_Click(object sender, RoutedEventArgs e) {
      string text = ViewModel?.ActiveData?.SelectedItem?.SelectedText;
      // Returns when nothing is selected or any link in the null-conditional chain is null,
      // leaving the clipboard unchanged.
      if (string.IsNullOrEmpty(text)) return;
      Clipboard.SetText(text);
    }

    private void mnuCopyCode_Click(object sender, RoutedEventArgs e) {
      string text = ViewModel?.ActiveData?.SelectedItem?.SelectedTextCharCode;
      if (string.IsNullOrEmpty(text)) return;
      Clipboard.SetText(text);
    }

    private void mnuCopyHex_Click(object sender, RoutedEventArgs e) {
      string text = ViewModel?.ActiveData?.SelectedItem?.SelectedTextHex;
      if (string.IsNullOrEmpty(text)) return;
      Clipboard.SetText(text);
    }

    private void btnPlay_Click(object sender, RoutedEventArgs e) {
      // Unlike navigation, exceptions from auto-feed, stop and refresh are not caught here and
      // propagate to the caller.
      ViewModel.StartAutoFeed();
    }

    private void btnStop_Click(object sender, RoutedEventArgs e) {
      ViewModel.StopAutoFeed();
    }

    private void btnRefresh_Click(object sender, RoutedEventArgs e) {
      ViewModel.Refresh();
    }
  }
}
