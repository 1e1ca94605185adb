' Code-behind for a work-field editor whose buttons and combo boxes hand user actions to the
' business object bound as each control's DataContext. Button clicks resolve an OrderField from
' the clicked control, and opening a combo box resolves an OrderDropdownField. The combo box's
' Loaded handler wires the open event, so the handlers hold no state of their own.
Imports System.Windows.Controls
Imports Unique.CoreBase
Imports Unique.CoreBase.Common
Imports Unique.Framework.Orders.CustomBO.WorkFlow.Model

Namespace WorkOrder.Child
    '----------------------------------------------------------------------------------------------------
    Public Class OrderWorkFieldControl
        ''' <summary>
        ''' The clicked button inherits its DataContext from the row it sits in, so the selection is
        ''' handled by the bound OrderField itself.
        ''' </summary>
        Private Sub btnSelect_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)
            Dim l As OrderField = ResolveBindingSource(sender)
            l.SelectComponent()
        End Sub
        '****************************************************************************************************
        Private Sub btnList_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        End Sub
        '****************************************************************************************************
        Private Sub btnAddNew_Click(sender As System.Object, e As System.Windows.RoutedEventArgs)

        End Sub
        '****************************************************************************************************
        Private Function ResolveBindingSource(sender As Object) As OrderField
            ' With implicit conversions, a sender that is not a Control, or a DataContext of
            ' another type, fails here at the cast rather than later.
            Dim lControl As Control = sender
            Dim l As OrderField = lControl.DataContext
            Return l
        End Function
        '****************************************************************************************************
        Private Function ResolveDropdownSource(sender As Object) As OrderDropdownField
            Dim lControl As Control = sender
            Dim l As OrderDropdownField = lControl.DataContext
            Return l
        End Function 'ResolveDropdownSource
        '****************************************************************************************************
        Private Sub cboData_DropDownOpened(sender As Object, e As System.EventArgs)
            Dim l = Me.ResolveDropdownSource(sender)
            l.DropdownRequested()
        End Sub
        '****************************************************************************************************
        Private Sub cboData_Loaded(sender As Object, e As System.EventArgs)
            ' Removing before adding keeps one subscription per combo box even when Loaded fires
            ' again, for example after the control leaves and re-enters the visual tree.
            ' RemoveHandler with no matching subscription does nothing.
            Dim ctrl As ComboBox = sender
            RemoveHandler ctrl.DropDownOpened, AddressOf Me.cboData_DropDownOpened
            AddHandler ctrl.DropDownOpened, AddressOf Me.cboData_DropDownOpened
        End Sub
        '****************************************************************************************************

    End Class

End Namespace
