<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCustomReportSelectionDialog
    Inherits System.Windows.Forms.Form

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
        Me.srchTemplates = New CAIRS.GridSearchControl()
        Me.grdTemplate = New CAIRS.GridControl()
        Me.grpCommands = New Infragistics.Win.Misc.UltraGroupBox()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.btnBuildReport = New Infragistics.Win.Misc.UltraButton()
        CType(Me.grpCommands, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCommands.SuspendLayout()
        Me.SuspendLayout()
        '
        'srchTemplates
        '
        Me.srchTemplates.BackColor = System.Drawing.SystemColors.Control
        Me.srchTemplates.BannerImage = My.Resources.Images.Report_Template_24
        Me.srchTemplates.BannerLabelText = "Report Template"
        Me.srchTemplates.CustomLinkText = "Next"
        Me.srchTemplates.CustomLinkVisible = False
        Me.srchTemplates.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchTemplates.InitialSearchText = "Search"
        Me.srchTemplates.Location = New System.Drawing.Point(0, 0)
        Me.srchTemplates.Name = "srchTemplates"
        Me.srchTemplates.Size = New System.Drawing.Size(530, 36)
        Me.srchTemplates.TabIndex = 0
        '
        'grdTemplate
        '
        Me.grdTemplate.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTemplate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTemplate.Location = New System.Drawing.Point(0, 36)
        Me.grdTemplate.Name = "grdTemplate"
        Me.grdTemplate.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdTemplate.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdTemplate.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdTemplate.Size = New System.Drawing.Size(530, 182)
        Me.grdTemplate.TabIndex = 1
        '
        'grpCommands
        '
        Me.grpCommands.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularAlternate3D
        Me.grpCommands.Controls.Add(Me.btnCancel)
        Me.grpCommands.Controls.Add(Me.btnBuildReport)
        Me.grpCommands.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grpCommands.Location = New System.Drawing.Point(0, 218)
        Me.grpCommands.Name = "grpCommands"
        Me.grpCommands.Size = New System.Drawing.Size(530, 41)
        Me.grpCommands.TabIndex = 2
        Me.grpCommands.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010BackstageButton
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(448, 6)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(77, 30)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.Text = "&Cancel"
        '
        'btnBuildReport
        '
        Me.btnBuildReport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnBuildReport.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010BackstageButton
        Me.btnBuildReport.Location = New System.Drawing.Point(319, 6)
        Me.btnBuildReport.Name = "btnBuildReport"
        Me.btnBuildReport.Size = New System.Drawing.Size(123, 30)
        Me.btnBuildReport.TabIndex = 0
        Me.btnBuildReport.Text = "&Generate Report"
        '
        'FrmCustomReportSelectionDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(530, 259)
        Me.Controls.Add(Me.grdTemplate)
        Me.Controls.Add(Me.grpCommands)
        Me.Controls.Add(Me.srchTemplates)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmCustomReportSelectionDialog"
        Me.Text = "Select Report Template"
        CType(Me.grpCommands, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCommands.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents srchTemplates As CAIRS.GridSearchControl
    Friend WithEvents grdTemplate As CAIRS.GridControl
    Friend WithEvents grpCommands As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnBuildReport As Infragistics.Win.Misc.UltraButton
End Class
