' Shows a form that keeps the switch GUID given to its constructor and hands it to the embedded
' import control's Initialize when the form loads.
Option Explicit On
Option Strict On
Imports System.Windows.Forms

Public Class FrmImportPorts

    Dim m_switchID As Guid

    Public Sub New(ByVal switchID As Guid)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.m_switchID = switchID

    End Sub

    Private Sub FrmImportPorts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.ImportPortsFromSwitchControl1.Initialize(m_switchID)

    End Sub
End Class
