' CoreEditor wraps BoSingleEditGrid1 as a data-source target and a standard MVP view. DataSource
' and the before/after data-source events pass straight through to and from that grid, and Bind
' assigns the binding source to it. The status methods drive the inherited status bar. Each of
' them first checks IsDisposed, so a call that arrives after the control has been disposed returns
' without touching the bar.
Imports Unique.CoreBase.MVPBase

Namespace UICore.Controls
Public Class CoreEditor
    Inherits Unique.CAIRS.UI.UICore.Controls.CoreBaseDataControl
    Implements Unique.WPFToolKit.Root.Binding.IDataSourceTarget
    Implements Unique.CoreBase.MVPBase.IStandardView

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        EnableBindingEvents()
        ' This must come after InitializeComponent, because BoSingleEditGrid1 is created there.
        BoSingleEditGrid1.ParentView = Me
    End Sub

    Public Event AfterDataSourceChanged(sender As Object, e As Unique.WPFToolKit.Root.Binding.DataSourceEventArgs) Implements Unique.WPFToolKit.Root.Binding.IDataSourceTarget.AfterDataSourceChanged
    Public Event BeforeDataSourceChanged(sender As Object, e As Unique.WPFToolKit.Root.Binding.DataSourceEventArgs) Implements Unique.WPFToolKit.Root.Binding.IDataSourceTarget.BeforeDataSourceChanged

    ''' <summary>
    ''' The value lives only in the inner grid, and this property never stores a copy.
    ''' </summary>
    Public Property DataSource() As Object Implements Unique.WPFToolKit.Root.Binding.IDataSourceTarget.DataSource
        Get
            Return Me.BoSingleEditGrid1.DataSource
        End Get
        Set(ByVal value As Object)
            Me.BoSingleEditGrid1.DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Handlers receive the inner grid as sender, because the original sender is forwarded.
    ''' </summary>
    Private Sub BOSingleEditControl_BeforeDataSourceChanged(ByVal sender As Object, ByVal e As Unique.WPFToolKit.Root.Binding.DataSourceEventArgs)
        RaiseEvent BeforeDataSourceChanged(sender, e)
    End Sub

    Private Sub BOSingleEditControl_AfterDataSourceChanged(ByVal sender As Object, ByVal e As Unique.WPFToolKit.Root.Binding.DataSourceEventArgs)
        RaiseEvent AfterDataSourceChanged(sender, e)
    End Sub


    Private Sub EnableBindingEvents()
        AddHandler BoSingleEditGrid1.BeforeDataSourceChanged, AddressOf BOSingleEditControl_BeforeDataSourceChanged
        AddHandler BoSingleEditGrid1.AfterDataSourceChanged, AddressOf BOSingleEditControl_AfterDataSourceChanged
    End Sub

    Private Sub DisableBindingEvents()
        RemoveHandler BoSingleEditGrid1.BeforeDataSourceChanged, AddressOf BOSingleEditControl_BeforeDataSourceChanged
        RemoveHandler BoSingleEditGrid1.AfterDataSourceChanged, AddressOf BOSingleEditControl_AfterDataSourceChanged
    End Sub

    ''' <summary>
    ''' A call made after disposal exits here, before the inherited status bar is touched.
    ''' </summary>
    Public Sub BeginProcess() Implements IStandardView.BeginProcess
        If IsDisposed = True Then Exit Sub
        ShowStatusBar = True
    End Sub

    ''' <summary>
    ''' Unlike the status methods, Bind does not check IsDisposed.
    ''' </summary>
    Public Sub Bind(ByVal e As Unique.CoreBase.MVPBase.IBindingInfo) Implements Unique.CoreBase.MVPBase.IStandardView.Bind
        DataSource = e.BindingSource
    End Sub

    Public Sub EndProcess() Implements IStandardView.EndProcess
        If IsDisposed = True Then Exit Sub
        ShowStatusBar = False
    End Sub

    ''' <summary>
    ''' The message is shown with an "Error:  " prefix, and ex must not be Nothing.
    ''' </summary>
    Public Sub ShowError(ByVal ex As System.Exception) Implements IStandardView.ShowError
        If IsDisposed Then Exit Sub
        ShowStatusBar = True
        StatusBarText = "Error:  " & ex.Message
    End Sub

    Public Sub UpdateProgress(ByVal progressText As String) Implements IStandardView.UpdateProgress
        If IsDisposed Then Exit Sub
        StatusBarText = progressText
    End Sub
End Class
End Namespace
