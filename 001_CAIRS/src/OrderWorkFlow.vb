Imports System.Windows.Forms.Integration

Namespace Global.Unique.CAIRS.UI

    ''' <summary>
    ''' The work flow of an order in a WinForms window (FrmWorkOrderDetail's work-flow pane): the WPF
    ''' work-flow view (Unique.WPFToolKit.WorkOrder.OrderWorkFlowControl) hosted so that it fills
    ''' the control.
    ''' </summary>
    Public Class OrderWorkFlow
        Inherits System.Windows.Forms.UserControl

        Private ReadOnly m_host As ElementHost
        Private ReadOnly m_workFlowControl As Unique.WPFToolKit.WorkOrder.OrderWorkFlowControl

        Public Sub New()
            m_workFlowControl = New Unique.WPFToolKit.WorkOrder.OrderWorkFlowControl()
            m_host = New ElementHost With {.Dock = DockStyle.Fill, .Child = m_workFlowControl}
            Me.Controls.Add(m_host)
        End Sub

    End Class

End Namespace
