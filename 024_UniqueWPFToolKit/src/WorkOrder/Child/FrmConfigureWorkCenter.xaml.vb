' Opens a window for configuring one work center, with the window's bindings resolved against that
' work center.
Imports System.Windows
Imports System.Windows.Controls
Imports UWTK = Unique.WPFToolKit
Imports UFOCBO = Unique.Framework.Orders.CustomBO
Imports UFOCBOModel = Unique.Framework.Orders.CustomBO.WorkFlow.Model

Namespace WorkOrder.Child
    Public Class FrmConfigureWorkCenter
        Private m_workCenter As UFOCBOModel.WorkCenter

        Public Sub New()
            MyBase.New()
            ' This call is required by the designer.
            InitializeComponent()
            ' Positioning runs after InitializeComponent so the form's elements already exist when
            ' the position manager adjusts it.
            UWTK.Root.Position.FormPositionManager.PositionForm(Me)
            ' Add any initialization after the InitializeComponent() call.
        End Sub

        Public Overloads Sub Show(workCenter As UFOCBOModel.WorkCenter)
            m_workCenter = workCenter
            ' The unassigned-fields load is started before the DataContext is set and the window
            ' is shown.
            workCenter.BeginLoadUnassignedFieldsList()
            Me.DataContext = m_workCenter
            MyBase.Show()
        End Sub

    End Class
End Namespace
