' Form with an Infragistics ribbon toolbar, whose tool clicks are routed by the clicked tool's Key
' string.
Imports Infragistics.Win.UltraWinToolbars

Public Class FrmWithRibbon

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Each Case string must equal a tool's Key exactly; a key that matches no Case falls
        ' through without any action.
        Select Case e.Tool.Key

            Case "User.INSERT.BEGIN"
            Case "SearchButton"
            Case "New"
            Case "Search.By.Name"
            Case "Search by Zip code"

        End Select

    End Sub

    Private Sub FrmWithRibbon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
