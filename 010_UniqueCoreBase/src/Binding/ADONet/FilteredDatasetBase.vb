' Presents the first table of a DataSet as a bindable list of row wrappers, each holding one
' DataRowView from that table's DefaultView. The DataSet constructor fills the list through
' BindAllRows, which adds a wrapper for each visible view row and then raises a single Reset.
' GetMasterPropertyList exposes the view's columns through MatchingPropertyDescriptor instances
' that unwrap a TRow to its DataRowView and send every value edit through this list's cancellable
' BeforeValueChanged event. Inserting a wrapper with no view row creates a new DataRowView first,
' and removing a wrapper deletes its DataRow unless it is detached.
Imports Unique.Utilities
Imports System.Data
Imports System.ComponentModel
Imports Unique.CoreBase.Binding.General

Namespace Binding.ADONet
  ''' <summary>
  ''' The New constraint lets BindAllRows build one TRow for each view row.
  ''' </summary>
  Public Class FilteredDatasetBase(Of TRow As {IFilteredRow, New})
    Inherits BaseBindingSource(Of TRow)

    Public Sub New(p_ds As DataSet)
      DsBinding = p_ds
      BindAllRows()
    End Sub
    ''' <summary>
    ''' Leaves DsBinding unset, so a derived class must assign it before BindAllRows,
    ''' PrimaryDataTable or the property list are used, since all of them read Tables(0).
    ''' </summary>
    Protected Sub New()

    End Sub
    Public Property DsBinding As DataSet

    Public Event BindingFilterChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' The filter event is raised before the Reset, so bound controls re-read the whole list after
    ''' those handlers have run.
    ''' </summary>
    Protected Sub OnBindingFilterChanged()
      RaiseEvent BindingFilterChanged(Me, New EventArgs)
      MyBase.OnListChanged(New ListChangedEventArgs(ListChangedType.Reset, 0))
    End Sub

    Friend Sub RowChangedNotification(ByVal row As Binding.General.ITargetRow)
      OnListChanged(New ListChangedEventArgs(ListChangedType.ItemChanged, row.ListIndex))
    End Sub

    Public Sub BindAllRows()
      ' List events are off while adding, so no per-row notification goes out; the Finally turns
      ' them back on and sends one Reset even if creating or adding a row throws.
      RaiseListChangedEvents = False

      Try
        ' Only rows the DefaultView currently shows are wrapped, and nothing here clears the list
        ' first, so a second call appends another wrapper for each view row.
        For Each rowView As DataRowView In PrimaryDataTable.DefaultView
          Dim row As New TRow
          ' ViewRow is set before Add so that InsertItem's Nothing check does not create a fresh
          ' table row for this wrapper.
          row.ViewRow = rowView

          Add(row)
        Next

      Finally
        'turn list events back on
        RaiseListChangedEvents = True

        OnBindingFilterChanged()
      End Try
    End Sub

    ''' <summary>
    ''' Each call builds new descriptors from the DefaultView's ITypedList and attaches a forwarding
    ''' handler to each one.
    ''' </summary>
    Protected Overrides Function GetMasterPropertyList() As System.ComponentModel.PropertyDescriptorCollection

      Dim dTable As DataTable = DsBinding.Tables(0)
      Dim dv As DataView = dTable.DefaultView

      Dim pdc As PropertyDescriptorCollection = CType(dv, ITypedList).GetItemProperties(Nothing)

      Dim prps As New List(Of PropertyDescriptor)
      For Each pd As PropertyDescriptor In pdc
        Dim simulator As New MatchingPropertyDescriptor(pd)
        ' A descriptor whose name matches no column keeps an empty CustomFieldName, which falls
        ' back to DisplayName in error messages.
        If dTable.Columns.Contains(simulator.Name) Then
          simulator.CustomFieldName = dTable.Columns(simulator.Name).Caption
        End If
        AddHandler simulator.BeforeValueChanged, AddressOf OnBeforeValueChanged
        prps.Add(simulator)
      Next

      Dim nPdc As New PropertyDescriptorCollection(prps.ToArray)
      Return nPdc
    End Function

    Public Event BeforeValueChanged(ByVal sender As Object, ByVal e As BeforeValueChangedEventArgs)

    Private Sub OnBeforeValueChanged(ByVal sender As Object, ByVal e As BeforeValueChangedEventArgs)
      RaiseEvent BeforeValueChanged(sender, e)
    End Sub

    Public ReadOnly Property PrimaryDataTable() As DataTable
      Get
        Return DsBinding.Tables(0)
      End Get
    End Property

    Public Event BeforeRowInsert(ByVal sender As Object, ByVal e As BeforeRowInsertEventArgs)

    ''' <summary>
    ''' An item arriving without a view row gets a new DataRowView, a fresh Guid if the table has a
    ''' "GUID" column, and a cancellable BeforeRowInsert; on cancel the pending row is discarded and
    ''' the item is not added, otherwise its current values, GUID included, become the HasChanges
    ''' baseline.
    ''' </summary>
    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As TRow)
      If item.ViewRow Is Nothing Then
        Dim rowView As DataRowView = PrimaryDataTable.DefaultView.AddNew()
        If PrimaryDataTable.Columns.Contains("GUID") Then
          rowView("GUID") = Guid.NewGuid()
        End If
        item.ViewRow = rowView

        Dim args As New BeforeRowInsertEventArgs(item)
        RaiseEvent BeforeRowInsert(Me, args)

        If args.Cancel Then
          rowView.CancelEdit()
          Return
        End If

        item.SetCurrentValuesAsInitialValues()
      End If
      MyBase.InsertItem(index, item)
    End Sub

    Public Event AfterRowDeleted(ByVal sender As Object, ByVal e As AfterRowDeletedEventArgs)

    Protected Overrides Sub RemoveItem(ByVal index As Integer)
      Dim row As TRow = Me(index)

      ' Pending edits are cancelled first; a row created by AddNew and never committed is detached
      ' by this, so Delete is skipped for it.
      row.ViewRow.CancelEdit()

      If Not row.ViewRow.Row.RowState = DataRowState.Detached Then
        row.ViewRow.Delete()
      End If

      MyBase.RemoveItem(index)


      ' Raised after the wrapper has left the list, passing the removed wrapper.
      RaiseEvent AfterRowDeleted(Me, New AfterRowDeletedEventArgs(row))
    End Sub
  End Class

  ''' <summary>
  ''' Adapts a DataView column descriptor so it can be applied to IFilteredRow wrappers: value calls
  ''' unwrap the component to its ViewRow and delegate to the original descriptor, whose name and
  ''' attributes it copies.
  ''' </summary>
  Class MatchingPropertyDescriptor
    Inherits PropertyDescriptor

    Public Event BeforeValueChanged(ByVal sender As Object, ByVal e As BeforeValueChangedEventArgs)

    Private Property BaseDescriptor() As PropertyDescriptor

    Public Sub New(ByVal p_dataColumnDescriptor As PropertyDescriptor)
      MyBase.New(p_dataColumnDescriptor.Name, CopyAttributes(p_dataColumnDescriptor.Attributes))
      BaseDescriptor = p_dataColumnDescriptor
    End Sub

    Private Shared Function CopyAttributes(ByVal relatedAttributes As AttributeCollection) As Attribute()

      Dim attrList As New List(Of Attribute)
      For Each attr As Attribute In relatedAttributes
        attrList.Add(attr)
      Next

      Return attrList.ToArray
    End Function

    Private ReadOnly Property GetComponent(ByVal component As Object) As IFilteredRow
      Get
        Return CType(component, IFilteredRow)
      End Get
    End Property

    Private Function GetUnderlyingComponent(ByVal component As Object) As DataRowView
      Return GetUnderlyingComponent(GetComponent(component))
    End Function

    Private Function GetUnderlyingComponent(ByVal row As IFilteredRow) As DataRowView
      Return row.ViewRow
    End Function

    Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
      Return BaseDescriptor.CanResetValue(GetUnderlyingComponent(component))
    End Function

    Public Overrides ReadOnly Property ComponentType() As System.Type
      Get
        Return GetType(IFilteredRow)
      End Get
    End Property

    Public Overrides Function GetValue(ByVal component As Object) As Object
      Return GetValue(GetUnderlyingComponent(component))
    End Function

    Private Overloads Function GetValue(ByVal row As IFilteredRow) As Object
      Return GetValue(GetUnderlyingComponent(row))
    End Function

    Private Overloads Function GetValue(ByVal row As DataRowView) As Object
      Return BaseDescriptor.GetValue(row)
    End Function


    Public Overrides ReadOnly Property IsReadOnly() As Boolean
      Get
        Return BaseDescriptor.IsReadOnly
      End Get
    End Property

    Public Overrides ReadOnly Property PropertyType() As System.Type
      Get
        Return BaseDescriptor.PropertyType
      End Get
    End Property

    Public Overrides Sub ResetValue(ByVal component As Object)
      BaseDescriptor.ResetValue(GetUnderlyingComponent(component))
    End Sub

    Private m_customFieldName As String
    Public Property CustomFieldName() As String
      Get
        ' An unset or empty value falls back to DisplayName, because VB string equality treats
        ' Nothing as equal to String.Empty.
        If m_customFieldName = String.Empty Then
          Return DisplayName
        Else
          Return m_customFieldName
        End If
      End Get
      Set(ByVal value As String)
        m_customFieldName = value
      End Set
    End Property

    ''' <summary>
    ''' Handlers receive the current value, read through the base descriptor, and the proposed one;
    ''' they can cancel, leaving the row untouched, or replace NewValue before it is written.
    ''' </summary>
    Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
      Dim row As IFilteredRow = GetComponent(component)

      Dim args As New BeforeValueChangedEventArgs(Me, row, GetValue(row), value)

      RaiseEvent BeforeValueChanged(Me, args)

      If args.Cancel Then
        Return
      Else
        value = args.NewValue
      End If

      Try
        BaseDescriptor.SetValue(GetUnderlyingComponent(row), value)
      Catch ex As Exception
        ' Any failure of the underlying set is rethrown as a DataException that names the column
        ' caption and keeps the original exception as its inner exception.
        Throw New DataException("Could not update value for field, " & CustomFieldName & ".  The value entered was not valid.", ex)
      End Try

      ' Required-field errors are re-evaluated after a successful write, so filling a non-nullable
      ' column on a new row clears its error.
      row.SetRequiredFieldErrors()
    End Sub

    Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
      Return BaseDescriptor.ShouldSerializeValue(GetUnderlyingComponent(component))
    End Function

  End Class
End Namespace
