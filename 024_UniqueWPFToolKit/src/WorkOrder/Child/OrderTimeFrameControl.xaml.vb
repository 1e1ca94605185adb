' Shows a time frame's item list, optionally behind an expander, depending on whether the owning
' work flow marks time frames as collapsible. Every trigger funnels into ResolveControlStates,
' which recomputes both visibilities from current state, so the order in which events arrive does
' not matter. The triggers are expand/collapse, a new DataContext, any work flow property change,
' and list initialization. Null guards cover triggers that fire before the work flow or the named
' elements exist.
Imports System
Imports System.Windows
Imports System.Windows.Controls
Imports UWTK = Unique.WPFToolKit
Imports UFOCBO = Unique.Framework.Orders.CustomBO
Imports UFOCWF = Unique.Framework.Orders.CustomBO.WorkFlow.Model
Imports System.ComponentModel

Namespace WorkOrder.Child

    Public Class OrderTimeFrameControl
        ''' <summary>
        ''' WithEvents moves the PropertyChanged subscription whenever the field is reassigned, so
        ''' only the current time frame's work flow drives updates.
        ''' </summary>
        Private WithEvents m_workFlow As UFOCWF.WorkFlowMain
        Public Sub New()
            MyBase.New()
            ' This call is required by the designer.
            InitializeComponent()
            ' Add any initialization after the InitializeComponent() call.
        End Sub

        Private Sub ResolveControlStates()
            ResolveExpanderVisibility()
            ResolveLstItemsVisibility()
        End Sub

        Private Sub ResolveLstItemsVisibility()
            If m_workFlow Is Nothing Then Return
            If LstItems Is Nothing Then Return
            ' Collapsible and expanded gives Visible, collapsible and collapsed gives Collapsed,
            ' and not collapsible always gives Visible.
            If m_workFlow.IsTimeFrameCollapsible Then
                If Expander.IsExpanded Then
                    LstItems.Visibility = Visibility.Visible
                Else
                    LstItems.Visibility = Visibility.Collapsed
                End If
            Else
                LstItems.Visibility = Visibility.Visible
            End If
        End Sub

        Private Sub ResolveExpanderVisibility()
            If m_workFlow Is Nothing Then Return
            If Expander Is Nothing Then Return
            If m_workFlow.IsTimeFrameCollapsible Then
                Expander.Visibility = Visibility.Visible
            Else
                Expander.Visibility = Visibility.Collapsed
            End If
        End Sub

        Private Sub Expander_Expanded(sender As Object, e As RoutedEventArgs)
            ResolveControlStates()
        End Sub

        Private Sub Expander_Collapsed(sender As Object, e As RoutedEventArgs)
            ResolveControlStates()
        End Sub

        Private Sub OrderTimeFrameControl_DataContextChanged(sender As Object, e As DependencyPropertyChangedEventArgs) Handles Me.DataContextChanged
            Dim timeFrame As UFOCWF.TimeFrame = TryCast(e.NewValue, UFOCWF.TimeFrame)
            ' A DataContext that is not a TimeFrame, including Nothing, leaves the previous work
            ' flow attached.
            If timeFrame Is Nothing Then Return
            m_workFlow = timeFrame.Main
            ResolveControlStates()
        End Sub

        Private Sub m_workFlow_PropertyChanged(sender As Object, e As PropertyChangedEventArgs) Handles m_workFlow.PropertyChanged
            ' Every property change triggers a recompute, not just a change to
            ' IsTimeFrameCollapsible.
            ResolveControlStates()
        End Sub

        ''' <summary>
        ''' Handles the case where the DataContext arrived before LstItems existed, so the guard in
        ''' ResolveLstItemsVisibility skipped it.
        ''' </summary>
        Private Sub LstItems_Initialized(sender As Object, e As EventArgs) Handles LstItems.Initialized
            ResolveControlStates()
        End Sub
    End Class
End Namespace
