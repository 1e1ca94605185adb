' Acts as the view half of IWorkFlowView for a WorkFlowMain model. BindModel stores the model and,
' unless a load exception is displayed instead, syncs the option buttons to the model's view style
' and field option, then fills the time-frame list. Afterwards each option, expand, collapse and
' configure handler writes straight to the stored model, and every one returns early while no
' model is bound. A ZoomLevel dependency property, defaulting to 100, republishes each change
' through the ZoomLevelChanged event.
Imports Unique.WPFToolKit
Imports System.Windows
Imports System.Windows.Controls.Primitives
Imports Unique.Framework.Orders
Imports Unique.Framework.Orders.CustomBO.WorkFlow
Imports Unique.Framework.Orders.CustomBO.WorkFlow.MVP
Imports Unique.Framework.Orders.CustomBO.WorkFlow.Model
Imports Unique.Framework.Orders.CustomBO.WorkFlow.OLD_DATA
Imports Unique.Framework.UI
Imports Unique.Utilities
Imports Unique.WPFToolKit.UserControl

Namespace Global.Unique.WPFToolKit.WorkOrder

    Public Class OrderWorkFlowControl
        Implements Unique.Framework.Orders.CustomBO.WorkFlow.MVP.IWorkFlowView

        ''' <summary>
        ''' Used only by BindModel, to place the model's load error into cntRoot.
        ''' </summary>
        Private m_exceptionPresenter As New ExceptionPresenter

#Region " Properties and Events "

        Public Event ZoomLevelChanged(ByVal sender As Object, ByVal e As IZoomLevelChangedEventArgs) Implements IWorkFlowView.ZoomLevelChanged
        Private m_workflow As WorkFlowMain

        ''' <summary>
        ''' Wraps the raw WPF change arguments so that listeners typed against the interface still
        ''' get the old and new zoom values.
        ''' </summary>
        Public Class ZoomLevelChangedEventArgs
            Implements Unique.Framework.Orders.CustomBO.WorkFlow.MVP.IZoomLevelChangedEventArgs
            Public Property WPFArgs As System.Windows.DependencyPropertyChangedEventArgs Implements Unique.Framework.Orders.CustomBO.WorkFlow.MVP.IZoomLevelChangedEventArgs.WPFArgs
        End Class

        ''' <summary>
        ''' Registered with a 100.0 default and a static change callback, which WPF invokes only
        ''' when the effective value actually changes.
        ''' </summary>
        Public Shared ReadOnly ZoomLevelProperty As System.Windows.DependencyProperty = _
            System.Windows.DependencyProperty.Register("ZoomLevel", GetType(Double), GetType(OrderWorkFlowControl), New System.Windows.PropertyMetadata(100.0#, New System.Windows.PropertyChangedCallback(AddressOf ZoomLevelChangedShared)))

        Public Property ZoomLevel() As Double
            Get
                ' The stored value passes through ConvHelper.TryDouble with 100 as the fallback
                ' argument, matching the registered default.
                Return ConvHelper.TryDouble(GetValue(ZoomLevelProperty), 100)
            End Get
            Set(ByVal value As Double)
                SetValue(ZoomLevelProperty, value)
            End Set
        End Property

        ''' <summary>
        ''' WPF callbacks are static, so the sender is cast back to the owning control and the
        ''' instance handler runs.
        ''' </summary>
        Private Shared Sub ZoomLevelChangedShared(ByVal d As System.Windows.DependencyObject, ByVal e As System.Windows.DependencyPropertyChangedEventArgs)
            Dim objWorkFlow As OrderWorkFlowControl = d
            objWorkFlow.OnZoomLevelChanged(e)
        End Sub

        Private Sub OnZoomLevelChanged(ByVal e As System.Windows.DependencyPropertyChangedEventArgs)
            Dim args As New ZoomLevelChangedEventArgs
            args.WPFArgs = e
            RaiseEvent ZoomLevelChanged(Me, args)
        End Sub

#End Region

#Region " Main and Init "

        ''' <summary>
        ''' m_workflow is assigned before the exception check, so even after an error is shown the
        ''' button handlers see a non-Nothing model.
        ''' </summary>
        Public Sub BindModel(ByVal p_workFlowModel As Unique.Framework.Orders.CustomBO.WorkFlow.Model.WorkFlowMain) Implements MVP.IWorkFlowView.BindModel
            m_workflow = p_workFlowModel

            ' When ShowException reports that it displayed the error, initialization stops,
            ' leaving the options and the time-frame list untouched.
            If m_exceptionPresenter.ShowException(Me.cntRoot, m_workflow.LoadException) Then
                Return
            End If

            InitViewStyle()
            InitShowFieldOption()

            LstTimeFrame.ItemsSource = m_workflow.TimeFrameList
        End Sub

        ''' <summary>
        ''' A ViewStyle other than Standard or Condensed leaves both options as they were.
        ''' </summary>
        Private Sub InitViewStyle()
            Select Case m_workflow.ViewStyle
                Case WorkFlowViewStyle.Standard
                    Me.optViewStandard.IsChecked = True
                Case WorkFlowViewStyle.Condensed
                    Me.optViewCondensed.IsChecked = True
            End Select
        End Sub

        ''' <summary>
        ''' Each option handler writes its own fixed enum value to the model; the Nothing check
        ''' covers events raised before BindModel.
        ''' </summary>
        Private Sub optViewStandard_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
            If m_workflow Is Nothing Then Return
            m_workflow.ViewStyle = WorkFlowViewStyle.Standard
        End Sub

        Private Sub optViewCondensed_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
            If m_workflow Is Nothing Then Return
            m_workflow.ViewStyle = WorkFlowViewStyle.Condensed
        End Sub

        ''' <summary>
        ''' Each click creates a new configuration form, with its DataContext set to the work-center
        ''' list returned by the model.
        ''' </summary>
        Private Sub btnConfigure_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
            If m_workflow Is Nothing Then Return
            Dim frmConfig As New WorkOrder.Child.FrmConfigureWorkFlow
            frmConfig.DataContext = m_workflow.GetWorkCenterList
            frmConfig.Show()
        End Sub

        ''' <summary>
        ''' As with the view style, a value outside All, Required and Empty checks none of the three
        ''' options.
        ''' </summary>
        Private Sub InitShowFieldOption()
            Select Case m_workflow.ShowFieldOption
                Case WorkFlowShowField.All
                    Me.optShowAll.IsChecked = True
                Case WorkFlowShowField.Required
                    Me.optShowRequired.IsChecked = True
                Case WorkFlowShowField.Empty
                    Me.optShowEmpty.IsChecked = True
            End Select
        End Sub

        Private Sub optShowAll_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
            If m_workflow Is Nothing Then Return
            m_workflow.ShowFieldOption = WorkFlowShowField.All
        End Sub

        Private Sub optShowRequired_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
            If m_workflow Is Nothing Then Return
            m_workflow.ShowFieldOption = WorkFlowShowField.Required
        End Sub

        Private Sub optShowEmpty_Checked(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
            If m_workflow Is Nothing Then Return
            m_workflow.ShowFieldOption = WorkFlowShowField.Empty
        End Sub

#End Region

        ''' <summary>
        ''' Expanding and collapsing are delegated entirely to the model.
        ''' </summary>
        Private Sub btnExpand_Click(sender As Object, e As RoutedEventArgs)
            If m_workflow Is Nothing Then Return
            m_workflow.ExpandAll()
        End Sub

        Private Sub btnCollapse_Click(sender As Object, e As RoutedEventArgs)
            If m_workflow Is Nothing Then Return
            m_workflow.CollapseAll()
        End Sub
    End Class

End Namespace
