' Wraps one DataRowView and keeps validation state and a change baseline for data binding.
' Assigning ViewRow or setting a Value re-runs the required-field check, which applies only to new
' rows and records an error for each non-nullable column that is still null. Column errors are
' kept in a dictionary and read through IDataErrorInfo.Item. HasChanges compares against a
' snapshot taken by SetCurrentValuesAsInitialValues, or falls back to the DataRow's RowState when
' no snapshot exists.
Imports Unique.Utilities
Imports System.Data
Imports System.ComponentModel
Imports Unique.CoreBase.Binding.General

Namespace Binding.ADONet

  Public Class FilteredRow
    Implements IFilteredRow

    Private WithEvents m_viewRow As DataRowView
    ''' <summary>
    ''' Keyed by column name; stays Nothing until SetCurrentValuesAsInitialValues runs.
    ''' </summary>
    Private m_dictInitialValues As Dictionary(Of String, Object)
    Private m_rowError As String
    Private m_dictColumnError As Dictionary(Of String, String)

    Public Sub New()
      m_dictColumnError = New Dictionary(Of String, String)
    End Sub

    Public Property ViewRow() As DataRowView Implements IFilteredRow.ViewRow
      Get
        Return m_viewRow
      End Get
      Set(ByVal value As DataRowView)
        m_viewRow = value

        SetRequiredFieldErrors()
      End Set
    End Property

    Public Sub SetRequiredFieldErrors() Implements IFilteredRow.SetRequiredFieldErrors
      If ViewRow Is Nothing Then
        'there isn't much we can do without a view row...just ignore it for now.
        Return
      End If

      If Not ViewRow.IsNew Then
        'we only check for required fields on new rows...do nothing by default
        Return
      End If

      ' Only non-nullable columns are visited, so an error set on a nullable column through
      ' SetColumnError is left as it is.
      For Each column As DataColumn In ViewRow.Row.Table.Columns
        If column.AllowDBNull Then
        Else
          'check to see if the field is populated or not
          If ViewRow.Row.IsNull(column) Then
            SetColumnError(column.ColumnName, "A value must be entered for this field.")
          Else
            ClearColumnError(column.ColumnName)
          End If
        End If
      Next
    End Sub

    Public ReadOnly Property GetValue(ByVal columnName As String) As Object Implements IFilteredRow.GetValue
      Get
        Return ViewRow(columnName)
      End Get
    End Property

    Public ReadOnly Property HasColumn(ByVal columnName As String) As Boolean Implements IFilteredRow.HasColumn
      Get
        Return ViewRow.Row.Table.Columns.Contains(columnName)
      End Get
    End Property

    Public Property Value(ByVal columnName As String) As Object Implements IFilteredRow.Value
      Get
        Return GetValue(columnName)
      End Get
      Set(ByVal value As Object)
        ViewRow(columnName) = value

        SetRequiredFieldErrors()
      End Set
    End Property

    Public ReadOnly Property HasChanges() As Boolean Implements IFilteredRow.HasChanges
      Get
        ' Without a snapshot, any state other than Unchanged counts as a change, including Added
        ' and Modified.
        If m_dictInitialValues Is Nothing Then
          Return ViewRow.Row.RowState <> DataRowState.Unchanged
        Else
          'iterate the dictionary, comparing it to the current values in the row
          For Each column As DataColumn In ViewRow.Row.Table.Columns
            ' Values are compared as strings, one column at a time, and the first difference ends
            ' the loop.
            If StringManip.ObjectToString(m_dictInitialValues(column.ColumnName)) <> StringManip.ObjectToString(ViewRow(column.Ordinal)) Then
              Return True
            End If
          Next

          Return False
        End If
      End Get
    End Property

    ''' <summary>
    ''' Replaces any earlier snapshot with the values the view currently shows; ViewRow must already
    ''' be set.
    ''' </summary>
    Public Sub SetCurrentValuesAsInitialValues() Implements IFilteredRow.SetCurrentValuesAsInitialValues
      m_dictInitialValues = New Dictionary(Of String, Object)

      For Each column As DataColumn In ViewRow.Row.Table.Columns
        m_dictInitialValues.Add(column.ColumnName, ViewRow(column.Ordinal))
      Next
    End Sub

    Public ReadOnly Property [Error]() As String Implements IFilteredRow.Error
      Get
        Return m_rowError
      End Get
    End Property

    Private ReadOnly Property Item(ByVal columnName As String) As String Implements IDataErrorInfo.Item
      Get
        Dim strError As String = String.Empty

        ' TryGetValue writes Nothing into strError when the column has no entry, so a column
        ' without an error yields Nothing, not an empty string.
        m_dictColumnError.TryGetValue(columnName, strError)

        Return strError
      End Get
    End Property

    Public Sub ClearErrors()
      m_dictColumnError.Clear()
      m_rowError = String.Empty
    End Sub

    ''' <summary>
    ''' An empty message clears the column's error; otherwise the column must exist on the row's
    ''' table or a DataException is thrown, which needs ViewRow to be set.
    ''' </summary>
    Public Sub SetColumnError(ByVal columnName As String, ByVal errorMessage As String) Implements IFilteredRow.SetColumnError
      If errorMessage = String.Empty Then
        'if an empty error message is specified, remove the current error if it exists
        ClearColumnError(columnName)
      Else
        If HasColumn(columnName) Then
          m_dictColumnError(columnName) = errorMessage
        Else
          'error
          Throw New DataException("The column, " & columnName & ", does not exist.")
        End If
      End If
    End Sub

    Public Sub ClearColumnError(ByVal columnName As String) Implements IFilteredRow.ClearColumnError
      m_dictColumnError.Remove(columnName)
    End Sub

    Public ReadOnly Property HasErrors() As Boolean Implements IFilteredRow.HasErrors
      Get
        ' Either a row-level message or at least one column error makes the row count as having
        ' errors.
        Return [Error] <> String.Empty OrElse m_dictColumnError.Count > 0
      End Get
    End Property

    Public ReadOnly Property IsDisposed() As Boolean Implements IFilteredRow.IsDisposed
      Get
        Return False
      End Get
    End Property
  End Class

End Namespace
