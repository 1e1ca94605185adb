''' <summary>
''' Shows this form modelessly over the given owner, repainting it immediately so it appears before
''' the caller continues.
''' </summary>
Public Class FrmWaiting
    Public Sub ShowWaitingForm(ByVal p_Owner As Form)
        Me.Owner = p_Owner
        PositionToMainForm(Me, True)
        Me.Show()
        Me.Refresh()
    End Sub
End Class
