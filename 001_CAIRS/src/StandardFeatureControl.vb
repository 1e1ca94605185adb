' Forwards its ViewModel to an inner feature control and subscribes to the view model's
' ActiveButtonChanged event. Swapping the view model through the setter moves that subscription
' from the old model to the new one.
Option Strict On
Option Explicit On

Imports Unique.CAIRS.WPF.Areas.Switch
Imports Unique.Framework.StandardDirectory.Model

Public Class StandardFeatureControl

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Hidden keeps the designer from writing this runtime-only property into generated designer
    ''' code.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ViewModel() As StandardSetViewModel
        Get
            Return SetFeatureControl1.ViewModel
        End Get
        Set(ByVal value As StandardSetViewModel)
            ' The old view model is unhooked before the swap so that it no longer calls back here
            ' or keeps this control alive through its event.
            Dim vm = SetFeatureControl1.ViewModel
            If vm IsNot Nothing Then
                RemoveHandler vm.ActiveButtonChanged, AddressOf ActiveButtonChanged
            End If

            SetFeatureControl1.ViewModel = value

            If value IsNot Nothing Then
                AddHandler value.ActiveButtonChanged, AddressOf ActiveButtonChanged
            End If
        End Set
    End Property

    Private Sub ActiveButtonChanged(ByVal sender As Object, ByVal e As ChangeEventArgs)
    End Sub

End Class
