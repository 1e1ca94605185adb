' BaseGrid wraps the grid held in WpfGridControl1 and presents it both as a data-source target and
' as a standard MVP view. The DataSource property reads and writes straight through to the inner
' grid, and the grid's before/after data-source events are re-raised from this control. Selection
' changes in the grid become SelectedRecordChanged events. BeginProcess, EndProcess, ShowError and
' UpdateProgress work only through the inherited ShowStatusBar and StatusBarText members. The
' constructor wires every handler after InitializeComponent, because the inner grid exists only
' from then on.
Imports Unique.CoreBase.MVPBase

Namespace UICore.Controls
Public Class BaseGrid
    Inherits CoreBaseDataControl
    Implements Unique.WPFToolKit.Root.Binding.IDataSourceTarget
    Implements Unique.CoreBase.MVPBase.IStandardEventView

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        EnableBindingEvents()
        EnableMVPEvents()
        ' DirectCast throws InvalidCastException if WpfGridControl1 is not a BOEditGrid, so the
        ' designer must keep that type for the grid.
        DirectCast(Me.WpfGridControl1, Unique.WPFToolKit.BOEditGrid).ParentView = Me

    End Sub

    Public Event AfterDataSourceChanged(sender As Object, e As Unique.WPFToolKit.Root.Binding.DataSourceEventArgs) Implements Unique.WPFToolKit.Root.Binding.IDataSourceTarget.AfterDataSourceChanged
    Public Event BeforeDataSourceChanged(sender As Object, e As Unique.WPFToolKit.Root.Binding.DataSourceEventArgs) Implements Unique.WPFToolKit.Root.Binding.IDataSourceTarget.BeforeDataSourceChanged

    ''' <summary>
    ''' There is no backing field, so reading returns whatever the inner grid currently holds.
    ''' </summary>
    Public Property DataSource() As Object Implements Unique.WPFToolKit.Root.Binding.IDataSourceTarget.DataSource
        Get
            Return WpfGridControl1.DataSource
        End Get
        Set(value As Object)
            Me.WpfGridControl1.DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' The sender is passed on unchanged, so listeners receive the inner grid as sender, not this
    ''' control.
    ''' </summary>
    Private Sub BOSingleEditControl_BeforeDataSourceChanged(sender As Object, e As Unique.WPFToolKit.Root.Binding.DataSourceEventArgs)
        RaiseEvent BeforeDataSourceChanged(sender, e)
    End Sub

    Private Sub BOSingleEditControl_AfterDataSourceChanged(sender As Object, e As Unique.WPFToolKit.Root.Binding.DataSourceEventArgs)
        RaiseEvent AfterDataSourceChanged(sender, e)
    End Sub


    Private Sub EnableBindingEvents()
        AddHandler WpfGridControl1.BeforeDataSourceChanged, AddressOf BOSingleEditControl_BeforeDataSourceChanged
        AddHandler WpfGridControl1.AfterDataSourceChanged, AddressOf BOSingleEditControl_AfterDataSourceChanged
    End Sub

    ''' <summary>
    ''' Each AddHandler adds one more subscription, so a second call to EnableBindingEvents without
    ''' this call in between would raise each event twice.
    ''' </summary>
    Private Sub DisableBindingEvents()
        RemoveHandler WpfGridControl1.BeforeDataSourceChanged, AddressOf BOSingleEditControl_BeforeDataSourceChanged
        RemoveHandler WpfGridControl1.AfterDataSourceChanged, AddressOf BOSingleEditControl_AfterDataSourceChanged
    End Sub

    Public Sub BeginProcess() Implements IStandardEventView.BeginProcess
        ShowStatusBar = True
    End Sub

    Public Sub Bind(ByVal e As Unique.CoreBase.MVPBase.IBindingInfo) Implements Unique.CoreBase.MVPBase.IStandardEventView.Bind
        DataSource = e.BindingSource
    End Sub

    Public Sub EndProcess() Implements IStandardEventView.EndProcess
        ShowStatusBar = False
    End Sub

    Public Sub ShowError(ByVal ex As System.Exception) Implements IStandardEventView.ShowError
        ShowStatusBar = True
        StatusBarText = "Error:  " & ex.Message
    End Sub

    ''' <summary>
    ''' Only the text changes; ShowStatusBar is left as it is.
    ''' </summary>
    Public Sub UpdateProgress(ByVal progressText As String) Implements IStandardEventView.UpdateProgress
        StatusBarText = progressText
    End Sub


    Private Sub EnableMVPEvents()
        AddHandler WpfGridControl1.SelectionChanged, AddressOf CatchSelectedRecordChanged
    End Sub

    Public Event SelectedRecordChanged(ByVal sender As Object, ByVal e As SelectedRecordEventArgs) Implements Unique.CoreBase.MVPBase.IStandardEventView.SelectedRecordChanged
    ''' <summary>
    ''' The event is raised even when AddedItems is empty, for example when the selection is
    ''' cleared, and SelectedRecord then keeps its default value.
    ''' </summary>
    Private Sub CatchSelectedRecordChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.SelectionChangedEventArgs)
        Dim ea As New SelectedRecordEventArgs()
        If (e.AddedItems.Count > 0) Then
            ' Only the first added item is reported: if rows A and B are selected together,
            ' SelectedRecord is A.
            ea.SelectedRecord = e.AddedItems(0)
        End If
        RaiseEvent SelectedRecordChanged(sender, ea)
    End Sub

    Private Sub DisableMVPEvents()
        RemoveHandler WpfGridControl1.SelectionChanged, AddressOf CatchSelectedRecordChanged
    End Sub

End Class
End Namespace
