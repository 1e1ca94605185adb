''' <summary>
''' Opens a browser window at load on the URL passed to its constructor; the parameterless
''' constructor leaves the browser's URL untouched.
''' </summary>
Public Class FrmAlarmsNewWindow
    Dim m_url As String
    Sub New()
        Me.InitializeComponent()
    End Sub
    Sub New(ByVal url As String)
        Me.InitializeComponent()
        Me.m_url = url
    End Sub
    Private Sub FrmAlarmsNewWindow_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Me.m_url <> "" Then
            Me.BasicBrowserControl1.CurrentUrl = m_url
        End If
    End Sub

End Class
