''' <summary>
''' Hosts one FrmMovesAndChangesTab as an MDI child, created with this form and shown on load; the
''' toolbar's "Execute" tool casts the first MDI child to that type and calls its ExecuteScript, so
''' Load must have run first.
''' </summary>
Public Class FrmMovesAndChangesDetail

#Region " Variable Region "
    Dim m_tabForm As New FrmMovesAndChangesTab
#End Region

    Private Sub FrmMovesAndChangesDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_tabForm.MdiParent = Me
        m_tabForm.Show()
    End Sub

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Select Case e.Tool.Key
            Case "Execute"
                DirectCast(MdiChildren(0), FrmMovesAndChangesTab).ExecuteScript()
        End Select
    End Sub

End Class
