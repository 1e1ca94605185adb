' A user control that shows a business object in a DataGrid whose columns come from a display
' customization loaded in the background. Setting DataSource raises BeforeDataSourceChanged and
' clears the grid. For a non-empty value it asks DisplayLoader for binding info and starts
' FetchAsync with ParentView, then stores the value and raises AfterDataSourceChanged. When the
' fetch completes, one BODataColumn is added per visible header field, and the stored DataSource
' becomes ItemsSource. Each column shows a bound TextBlock and, while a cell is edited, a
' BOEditField for that row.
Imports System.Windows
Imports Unique.Base
Imports WelbeNex.BO
Imports WelbeNex.BO.Customization
Imports Unique.CoreBase.Exceptions
Imports Microsoft.Windows.Controls
Imports Unique.CoreBase.MVPBase
Imports Unique.WPFToolKit.Root.Binding

Partial Public Class BOEditGrid
  Inherits System.Windows.Controls.UserControl
  Implements IDataSourceTarget

  ''' <summary>
  ''' Carries a fetch's inputs and results. The completion handler compares e.Result by reference
  ''' with m_pendingLoad, so each instance also tags one fetch.
  ''' </summary>
  Private Class DisplayLoadParams
    Implements IDisplayLoadParamsBase

    Public Property BindingLoader As IDisplayCustomization Implements IDisplayLoadParamsBase.BindingLoader
    Public Property HeaderInfo As List(Of IDisplayFieldBindingInfo) Implements IDisplayLoadParamsBase.HeaderInfo
    Public Property BusinessObject As IBusinessBase Implements IDisplayLoadParamsBase.BusinessObject

  End Class

  Private Class BODataColumn
    Inherits DataGridColumn

    Public Sub New(fieldBindingInfo As IDisplayFieldBindingInfo)
      BindingInfo = fieldBindingInfo
      Header = fieldBindingInfo.CustomCaption
    End Sub

    Private Property BindingInfo As IDisplayFieldBindingInfo

    ''' <summary>
    ''' Each edited cell gets its own BOEditField bound to that row's item, so the editor type
    ''' follows the field's read-only and dropdown flags.
    ''' </summary>
    Protected Overrides Function GenerateEditingElement(cell As DataGridCell, dataItem As Object) As FrameworkElement
      Dim bindingField As New BOEditField()
      bindingField.SetBindingField(BindingInfo, dataItem)
      Return bindingField
    End Function

    ''' <summary>
    ''' Display mode binds a TextBlock through the same helper the editor uses, so both modes show
    ''' the same property.
    ''' </summary>
    Protected Overrides Function GenerateElement(cell As DataGridCell, dataItem As Object) As FrameworkElement
      Dim element As New System.Windows.Controls.TextBlock()
      Helper.BindBOControl(BindingInfo, element, dataItem, System.Windows.Controls.TextBlock.TextProperty)
      Return element
    End Function
  End Class

  Public Event AfterDataSourceChanged(sender As Object, e As DataSourceEventArgs) Implements IDataSourceTarget.AfterDataSourceChanged
  Public Event BeforeDataSourceChanged(sender As Object, e As DataSourceEventArgs) Implements IDataSourceTarget.BeforeDataSourceChanged

  ''' <summary>
  ''' The empty-string start value matches the DefaultValue attribute, and IsDataSourceEmpty treats
  ''' any string as no data.
  ''' </summary>
  Private m_dataSource As Object = String.Empty
  <System.ComponentModel.DefaultValue("")>
    Public Property DataSource() As Object Implements IDataSourceTarget.DataSource
        Get
            Return m_dataSource
        End Get
        Set(value As Object)
            ' Both events receive the same args instance.
            Dim args As New DataSourceEventArgs(value)
            RaiseEvent BeforeDataSourceChanged(Me, args)
            ' If SetDataSource throws for a non-business object, the grid is already cleared,
            ' m_dataSource keeps its old value, and AfterDataSourceChanged is not raised.
            SetDataSource(value)
            m_dataSource = value
            RaiseEvent AfterDataSourceChanged(Me, args)
        End Set
    End Property

    Public Sub New()
        InitializeComponent()
        ClearDataSource()
    End Sub
  <System.ComponentModel.Browsable(False)>
  <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property ParentView As IStandardView

  ''' <summary>
  ''' The most recently started fetch. Completions of older fetches are ignored.
  ''' </summary>
  Private m_pendingLoad As DisplayLoadParams


  Private Sub ClearDataSource()
    ' Dropping the pending marker makes the completion of any fetch still running be ignored.
    m_pendingLoad = Nothing
    grdData.ItemsSource = Nothing
    grdData.Columns.Clear()

  End Sub

  Private Sub SetDataSource(newBindingObject As Object)
    ClearDataSource()
    CreateColumns(newBindingObject)
  End Sub

  Private Sub CreateColumns(newBindingObject As Object)
    ' Nothing or any string, including the initial empty one, leaves the grid cleared without
    ' throwing.
    If IsDataSourceEmpty(newBindingObject) Then Exit Sub
    If TryCreateColumnsForBusinessObject(newBindingObject) Then Exit Sub

    Throw New InvalidDataException("Binding object is not a valid business object.  Only business objects can be bound in this context.")
  End Sub

  Private Function IsDataSourceEmpty(newBindingObject As Object) As Boolean
    If newBindingObject Is Nothing Then Return True
    If TypeOf newBindingObject Is String Then Return True
    Return False
  End Function

  Private Function TryCreateColumnsForBusinessObject(newBindingObject As Object) As Boolean
    Dim args As New DisplayLoadParams()

    ' TryGetBusinessBindingSource fills args. False means the object is not a business binding
    ' source, and CreateColumns then throws.
    If Not DisplayLoader.TryGetBusinessBindingSource(newBindingObject, args) Then Return False
    Dim loader As New DisplayLoader()

    ' Recorded before the fetch starts so its completion can be matched. A later DataSource
    ' assignment replaces or clears it, and the older result is then discarded.
    m_pendingLoad = args
    loader.FetchAsync(args, ParentView, AddressOf DisplayLoader_RunWorkerCompletedSuccessfully)
    Return True
  End Function

  Private Function GetSingleRecordFromBusinessBase(boObject As IBusinessBase) As Object
    Dim boCollection = TryCast(boObject, IEnumerable)
    If boCollection IsNot Nothing Then
      For Each boSingleObject In boCollection
        Return boSingleObject
      Next
      Return Nothing
    Else
      Return boObject
    End If
  End Function

  Private Sub DisplayLoader_RunWorkerCompletedSuccessfully(sender As Object, e As AsyncCompletedEventArgs)
    Dim args = DirectCast(e.Result, DisplayLoadParams)
    ' Discards results from any fetch other than the latest one started.
    If args IsNot m_pendingLoad Then Exit Sub

    For Each field In args.HeaderInfo
      CreateEditField(field)
    Next

    ' WPF refuses to set ItemsSource while Items holds directly added items, so Items is emptied
    ' first.
    If grdData.Items IsNot Nothing Then
      grdData.Items.Clear()
    End If
    ' Uses the value the DataSource setter stored rather than anything from the fetch result.
    grdData.ItemsSource = m_dataSource
  End Sub


  Private Sub CreateEditField(field As IDisplayFieldBindingInfo)
    ' Fields marked not visible get no column.
    If Not field.IsVisible Then Exit Sub
    grdData.Columns.Add(New BODataColumn(field))
  End Sub

  Public Event SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs)

  ''' <summary>
  ''' Re-raised unchanged, with the grid as sender, so callers need not reach into grdData.
  ''' </summary>
  Private Sub grdData_SelectionChanged(sender As Object, e As System.Windows.Controls.SelectionChangedEventArgs) Handles grdData.SelectionChanged
    RaiseEvent SelectionChanged(sender, e)
  End Sub




End Class
