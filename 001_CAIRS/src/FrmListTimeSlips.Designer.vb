<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmListTimeSlips
    Inherits CAIRSDetailsFormBase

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
        Me.grdTimeSlips = New GridControl()
        Me.SearchTimeSlips = New GridSearchControl()
        Me.SuspendLayout()
        '
        'grdTimeSlips
        '
        Me.grdTimeSlips.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTimeSlips.AutoScroll = True
        Me.grdTimeSlips.AutoSize = True
        Me.grdTimeSlips.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.grdTimeSlips.BackColor = System.Drawing.Color.Chocolate
        Me.grdTimeSlips.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTimeSlips.Location = New System.Drawing.Point(0, 36)
        Me.grdTimeSlips.Name = "grdTimeSlips"
        Me.grdTimeSlips.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdTimeSlips.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdTimeSlips.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.grdTimeSlips.Size = New System.Drawing.Size(917, 561)
        Me.grdTimeSlips.TabIndex = 21
        '
        'SearchTimeSlips
        '
        Me.SearchTimeSlips.BackColor = System.Drawing.SystemColors.Control
        Me.SearchTimeSlips.BannerImage = My.Resources.Images.Toll_Tickets_24
        Me.SearchTimeSlips.BannerLabelText = "Time Slips Log"
        Me.SearchTimeSlips.CustomLinkText = "Next"
        Me.SearchTimeSlips.CustomLinkVisible = False
        Me.SearchTimeSlips.Dock = System.Windows.Forms.DockStyle.Top
        Me.SearchTimeSlips.InitialSearchText = ""
        Me.SearchTimeSlips.Location = New System.Drawing.Point(0, 0)
        Me.SearchTimeSlips.Name = "SearchTimeSlips"
        Me.SearchTimeSlips.Size = New System.Drawing.Size(917, 36)
        Me.SearchTimeSlips.TabIndex = 22
        '
        'FrmListTimeSlips
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(917, 620)
        Me.Controls.Add(Me.grdTimeSlips)
        Me.Controls.Add(Me.SearchTimeSlips)
        Me.Name = "FrmListTimeSlips"
        Me.Text = "FrmListTimeSlips"
        Me.Controls.SetChildIndex(Me.SearchTimeSlips, 0)
        Me.Controls.SetChildIndex(Me.grdTimeSlips, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdTimeSlips As GridControl
    Friend WithEvents SearchTimeSlips As GridSearchControl
End Class
