Imports System.ComponentModel

Namespace Binding.ADONet

  ''' <summary>
  ''' Raised before a value is written through a column descriptor. A handler may cancel the write
  ''' or replace NewValue.
  ''' </summary>
  Public Class BeforeValueChangedEventArgs
    Inherits CancelEventArgs

    Public Sub New(ByVal p_descriptor As PropertyDescriptor, ByVal p_row As IFilteredRow, ByVal p_oldValue As Object, ByVal p_newValue As Object)
      Descriptor = p_descriptor
      Row = p_row
      OldValue = p_oldValue
      NewValue = p_newValue
    End Sub

    Public ReadOnly Property Descriptor As PropertyDescriptor
    Public ReadOnly Property Row As IFilteredRow
    Public ReadOnly Property OldValue As Object
    Public Property NewValue As Object
  End Class

  ''' <summary>
  ''' Raised for a new row before it joins the list; cancelling discards it.
  ''' </summary>
  Public Class BeforeRowInsertEventArgs
    Inherits CancelEventArgs

    Public Sub New(ByVal p_newRow As IFilteredRow)
      NewRow = p_newRow
    End Sub

    Public ReadOnly Property NewRow As IFilteredRow
  End Class

  ''' <summary>
  ''' Raised after a row has left the list; the row still holds its DataRowView.
  ''' </summary>
  Public Class AfterRowDeletedEventArgs
    Inherits EventArgs

    Public Sub New(ByVal p_deletedRow As IFilteredRow)
      DeletedRow = p_deletedRow
    End Sub

    Public ReadOnly Property DeletedRow As IFilteredRow
  End Class
End Namespace
