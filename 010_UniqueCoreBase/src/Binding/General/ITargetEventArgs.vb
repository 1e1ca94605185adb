' Event argument classes for targets whose rows are exposed as ITargetRow. TargetRowEventArgs
' holds the row, fixed at construction by a private setter. TargetCellEventArgs adds a column
' name, and the other classes derive from it to carry data for each event: a Cancel flag before a
' cell activates, the new value and related dropdown row after an update, dropdown data and
' display flags for a dropdown refresh, and error details with flags to suppress the message or
' cancel the edit.
Imports Unique.Utilities
Imports Unique.CoreBase.Root
Namespace Binding.General
   Public Class TargetRowEventArgs
      Inherits System.EventArgs
      Public Sub New(ByVal p_targetRow As ITargetRow)
         Me.TargetRow = p_targetRow
      End Sub

      Private m_targetRow As ITargetRow
      Public Property TargetRow() As ITargetRow
         Get
            Return m_targetRow
         End Get
         Private Set(ByVal value As ITargetRow)
            m_targetRow = value
         End Set
      End Property
   End Class


   Public Class TargetCellEventArgs
      Inherits TargetRowEventArgs

      Public Sub New(ByVal p_targetRow As ITargetRow, ByVal p_columnName As String)
         MyBase.New(p_targetRow)

         ' Unlike TargetRow, ColumnName has a public setter and can be changed after construction.
         Me.ColumnName = p_columnName
      End Sub

      Private m_columnName As String
      Public Property ColumnName() As String
         Get
            Return m_columnName
         End Get
         Set(ByVal value As String)
            m_columnName = value
         End Set
      End Property
   End Class
   Public Class BeforeCellActivateEventArgs
      Inherits TargetCellEventArgs
      ''' <summary>
      ''' The parameter order is the reverse of the base constructor's: column name first, then row.
      ''' </summary>
      Public Sub New(ByVal p_columnName As String, ByVal p_targetRow As ITargetRow)
         MyBase.New(p_targetRow, p_columnName)

      End Sub

      ''' <summary>
      ''' An auto-property, so it stays False unless someone sets it.
      ''' </summary>
      Public Property Cancel() As Boolean

   End Class
   Public Class TargetCellUpdatedEventArgs
      Inherits TargetCellEventArgs
      Public Sub New(ByVal p_targetRow As ITargetRow, ByVal p_columnName As String)
         MyBase.New(p_targetRow, p_columnName)

      End Sub

      Public Property NewValue() As Object
      Public Property RelatedDropdownData() As IBaseRow

   End Class


   Public Class UpdateTargetCellDropdownEventArgs
      Inherits TargetCellEventArgs
      Public Sub New(ByVal p_targetRow As ITargetRow, ByVal p_columnName As String)
         MyBase.New(p_targetRow, p_columnName)
      End Sub

      Property DropdownData() As DataTable
      Property ShowLoadingIndicator() As Boolean
      Property RemoveCellDropdownsOnColumnUpdate() As Boolean

   End Class


   Public Class TargetErrorEventArgs
      Inherits TargetCellEventArgs

      Public Sub New(ByVal p_targetRow As ITargetRow, ByVal p_columnName As String)
         MyBase.New(p_targetRow, p_columnName)
      End Sub

      Public Property CancelShowError() As Boolean
      ''' <summary>
      ''' Paired with ErrorText and the two cancel flags, so a handler can read the failure and
      ''' decide whether to show it or abandon the edit.
      ''' </summary>
      Property Exception() As System.Exception
      Property ErrorText() As String
      Property CancelCellEdit() As Boolean
   End Class
End Namespace
