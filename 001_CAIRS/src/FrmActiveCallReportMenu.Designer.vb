<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmActiveCallReportMenu
    Inherits CAIRSMenuForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.srchReport = New CAIRS.GridSearchControl()
        Me.grdReport = New CAIRS.GridControl()
        Me.stbFormStatus = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost()
        Me.PagerControl1 = New Unique.WPFToolKit.PagedList()
        Me.SuspendLayout()
        '
        'srchReport
        '
        Me.srchReport.BackColor = System.Drawing.SystemColors.Control
        Me.srchReport.BannerImage = Nothing
        Me.srchReport.BannerLabelText = Nothing
        Me.srchReport.CustomLinkText = "Next"
        Me.srchReport.CustomLinkVisible = False
        Me.srchReport.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchReport.InitialSearchText = ""
        Me.srchReport.Location = New System.Drawing.Point(0, 0)
        Me.srchReport.Name = "srchReport"
        Me.srchReport.Size = New System.Drawing.Size(907, 36)
        Me.srchReport.TabIndex = 0
        '
        'grdReport
        '
        Me.grdReport.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdReport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdReport.Location = New System.Drawing.Point(0, 36)
        Me.grdReport.Name = "grdReport"
        Me.grdReport.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdReport.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdReport.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdReport.Size = New System.Drawing.Size(907, 401)
        Me.grdReport.TabIndex = 1
        '
        'stbFormStatus
        '
        Me.stbFormStatus.Location = New System.Drawing.Point(0, 471)
        Me.stbFormStatus.Name = "stbFormStatus"
        Me.stbFormStatus.Size = New System.Drawing.Size(907, 23)
        Me.stbFormStatus.TabIndex = 20
        Me.stbFormStatus.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.Office2007
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ElementHost1.Location = New System.Drawing.Point(0, 437)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(907, 34)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.PagerControl1
        '
        'FrmActiveCallReportMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(907, 494)
        Me.Controls.Add(Me.grdReport)
        Me.Controls.Add(Me.ElementHost1)
        Me.Controls.Add(Me.stbFormStatus)
        Me.Controls.Add(Me.srchReport)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmActiveCallReportMenu"
        Me.Text = "FrmActiveCallReportMenu"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents srchReport As CAIRS.GridSearchControl
    Friend WithEvents grdReport As CAIRS.GridControl
    Friend WithEvents stbFormStatus As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend PagerControl1 As Unique.WPFToolKit.PagedList
End Class
