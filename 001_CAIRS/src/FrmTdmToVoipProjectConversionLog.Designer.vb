<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTdmToVoipProjectConversionLog
    Inherits FrmGenericListDetails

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
        Me.grpLog = New Infragistics.Win.Misc.UltraGroupBox()
        Me.gridLog = New GridControl()
        Me.GridSearchControl1 = New GridSearchControl()
        CType(Me.grpLog, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLog
        '
        Me.grpLog.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.None
        Me.grpLog.Controls.Add(Me.gridLog)
        Me.grpLog.Controls.Add(Me.GridSearchControl1)
        Me.grpLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpLog.Location = New System.Drawing.Point(0, 0)
        Me.grpLog.Name = "grpLog"
        Me.grpLog.Size = New System.Drawing.Size(1000, 482)
        Me.grpLog.TabIndex = 26
        Me.grpLog.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'gridLog
        '
        Me.gridLog.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.gridLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gridLog.Location = New System.Drawing.Point(1, 35)
        Me.gridLog.Margin = New System.Windows.Forms.Padding(4)
        Me.gridLog.Name = "gridLog"
        Me.gridLog.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.gridLog.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.gridLog.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.gridLog.Size = New System.Drawing.Size(998, 446)
        Me.gridLog.TabIndex = 2
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Pick List"
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(1, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(998, 35)
        Me.GridSearchControl1.TabIndex = 1
        '
        'FrmTdmToVoipProjectConversionLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 505)
        Me.Controls.Add(Me.grpLog)
        Me.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.Name = "FrmTdmToVoipProjectConversionLog"
        Me.Controls.SetChildIndex(Me.grpLog, 0)
        CType(Me.grpLog, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLog.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As GridSearchControl
    Friend WithEvents gridLog As GridControl
    Friend WithEvents grpLog As Infragistics.Win.Misc.UltraGroupBox
End Class
