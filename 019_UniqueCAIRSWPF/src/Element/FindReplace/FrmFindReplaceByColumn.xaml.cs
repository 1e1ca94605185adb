/*
 * Modal dialog that builds a find-and-replace selection for a DataSet. ShowForDataSet creates a
 * FindReplaceViewModel from the data, shows the dialog, and returns the view model's Selection
 * only when the dialog closes with a true result; otherwise it returns null. Replace All closes
 * the dialog with true only after ValidateData accepts the replacement text. The add and remove
 * filter buttons edit Selection.FilterList. Add copies in the pending NewSearchItem and then
 * replaces it with a fresh one, so later edits do not change filters already added.
 */
using System;
using System.Data;
using System.Windows;
using Unique.CAIRS.WPF.Util;

namespace Unique.CAIRS.WPF.Element.FindReplace
{
  public partial class FrmFindReplaceByColumn
  {

    public FrmFindReplaceByColumn()
    {
      InitializeComponent();
    }

    public FindReplaceViewModel ViewModel
    {
      get { return (FindReplaceViewModel)DataContext; }
      set { DataContext = value; }
    }

    public static FindReplaceSelection ShowForDataSet(DataSet dataSet)
    {
      var frm = new FrmFindReplaceByColumn();
      var model = FindReplaceViewModel.NewForDataSet(dataSet);
      frm.ViewModel = model;

      // ShowDialog returns bool?, and a null result counts as cancelled.
      if (!frm.ShowDialog().GetValueOrDefault())
        return null;

      return frm.ViewModel.Selection;
    }

    private void btnReplaceAll_Click(object sender, RoutedEventArgs e)
    {
      if (!ValidateData())
        return;

      DialogResult = true;
      Close();
    }

    /// <summary>
    /// Only when AllowFind is false and the column has no dropdown must the replacement text parse
    /// as an int, e.g. "12" passes while "1.5" or an empty string fails with a message.
    /// </summary>
    private bool ValidateData()
    {
      if (!ViewModel.Selection.AllowFind)
      {
        if (ViewModel.Selection.Column.HasDropdown)
        {
          return true; // don't validate
        }

        if (!int.TryParse(ViewModel.Selection.ReplacementText, out int num))
        {
          MessageBox.Show("Replacement text must be a valid integer (whole number) for the selected column.");
          return false;
        }
      }

      return true;
    }

    private void btnAddFilter_Click(object sender, RoutedEventArgs e)
    {
      var newSearch = ViewModel.NewSearchItem;
      if (newSearch.Column == null)
      {
        MessageBox.Show("Please specify a column to search.", "", MessageBoxButton.OK, MessageBoxImage.Exclamation);
        return;
      }

      // The same object held in NewSearchItem goes into the list.
      ViewModel.Selection.FilterList.Add(ViewModel.NewSearchItem);
      // A fresh item is bound for the next filter, so the one just added is no longer edited
      // through the form.
      ViewModel.NewSearchItem = new FindReplaceSearchItem();

    }

    private void btnRemoveFilter_Click(object sender, RoutedEventArgs e)
    {
      // Failures are shown to the user through Message.ShowError and are not rethrown.
      try
      {
        // The clicked control's DataContext identifies which filter to remove.
        var row = GetModelFromSender(sender);
        ViewModel.Selection.FilterList.Remove(row);
      }
      catch (Exception ex)
      {
        Message.ShowError(ex);
      }
    }

    /// <summary>
    /// Returns null when the sender's DataContext is not a FindReplaceSearchItem.
    /// </summary>
    private FindReplaceSearchItem GetModelFromSender(object sender)
    {
      var ctrl = sender as System.Windows.Controls.Control;
      return ctrl.DataContext as FindReplaceSearchItem;
    }
  }
}
