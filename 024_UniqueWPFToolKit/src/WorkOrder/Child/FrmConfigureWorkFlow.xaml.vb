Imports Unique.WPFToolKit.Root.Position

Namespace WorkOrder.Child
    '----------------------------------------------------------------------------------------------------
    Public Class FrmConfigureWorkFlow

        Public Sub New()

            ' This call is required by the designer.
            InitializeComponent()
            ' Runs after InitializeComponent so the window defined in XAML exists before it is
            ' placed.
            FormPositionManager.PositionForm(Me)

            ' Add any initialization after the InitializeComponent() call.

        End Sub
    End Class
End Namespace
