<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ViewManagerControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.pnlMain = New Infragistics.Win.Misc.UltraPanel()
        Me.viewOptionSet = New Infragistics.Win.UltraWinEditors.UltraOptionSet()
        Me.lblViewTitle = New Infragistics.Win.Misc.UltraLabel()
        Me.pnlMain.ClientArea.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        CType(Me.viewOptionSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlMain
        '
        Me.pnlMain.AutoScroll = True
        '
        'pnlMain.ClientArea
        '
        Me.pnlMain.ClientArea.Controls.Add(Me.viewOptionSet)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 17)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(195, 203)
        Me.pnlMain.TabIndex = 21
        Me.pnlMain.Text = "UltraPanel1"
        '
        'viewOptionSet
        '
        Me.viewOptionSet.BackColor = System.Drawing.Color.Transparent
        Me.viewOptionSet.BackColorInternal = System.Drawing.Color.Transparent
        Me.viewOptionSet.BorderStyle = Infragistics.Win.UIElementBorderStyle.None
        Me.viewOptionSet.Dock = System.Windows.Forms.DockStyle.Top
        Me.viewOptionSet.ItemSpacingVertical = 7
        Me.viewOptionSet.Location = New System.Drawing.Point(0, 0)
        Me.viewOptionSet.Name = "viewOptionSet"
        Me.viewOptionSet.Size = New System.Drawing.Size(195, 130)
        Me.viewOptionSet.TabIndex = 1
        '
        'lblViewTitle
        '
        Me.lblViewTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblViewTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblViewTitle.Name = "lblViewTitle"
        Me.lblViewTitle.Size = New System.Drawing.Size(195, 17)
        Me.lblViewTitle.TabIndex = 22
        Me.lblViewTitle.Text = "Views"
        '
        'ViewManagerControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.lblViewTitle)
        Me.Name = "ViewManagerControl"
        Me.Size = New System.Drawing.Size(195, 220)
        Me.pnlMain.ClientArea.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        CType(Me.viewOptionSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents pnlMain As Infragistics.Win.Misc.UltraPanel
    Private WithEvents viewOptionSet As Infragistics.Win.UltraWinEditors.UltraOptionSet
    Private WithEvents lblViewTitle As Infragistics.Win.Misc.UltraLabel

End Class
