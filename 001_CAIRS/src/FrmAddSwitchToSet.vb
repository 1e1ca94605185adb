' Shows a chooser of switch types bound to a table the caller passes in; both buttons simply close
' the form, and the caller reads the pick through SwitchType.
Option Explicit On
Imports Unique.DTO.Table


Public Class FrmAddSwitchToSet
    Private dtSwitchType As DataTable

    Public Sub New(ByVal p_dtSwitchType As DataTable)
        InitializeComponent()
        ' Only stored here; the combo box is bound to it in Load.
        dtSwitchType = p_dtSwitchType
    End Sub

    Private Sub FrmAddSwitchToSet_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        With cbxSwitch
            .DataSource = dtSwitchType
            .DisplayMember = "ValueKEY"
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnCreate_Click(sender As Object, e As EventArgs) Handles btnCreate.Click
        Me.Close()
    End Sub

    Public ReadOnly Property SwitchType() As Switch.SwitchType
        Get
            ' Returns the combo box's current value, whichever button closed the form.
            Return cbxSwitch.Value
        End Get
    End Property
End Class
