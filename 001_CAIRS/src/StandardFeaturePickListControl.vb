Option Strict On
Option Explicit On

Imports Unique.CAIRS.WPF.Areas.Switch

Public Class StandardFeaturePickListControl

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    ''' <summary>
    ''' Hidden from designer serialization; the value lives only on the hosted WPF control.
    ''' </summary>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ViewModel() As StandardSetViewModel
        Get
            Return SetFeaturePickListControl1.ViewModel
        End Get
        Set(ByVal value As StandardSetViewModel)
            SetFeaturePickListControl1.ViewModel = value
        End Set
    End Property

  
End Class
