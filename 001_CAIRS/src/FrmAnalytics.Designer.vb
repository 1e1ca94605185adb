<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAnalytics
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
        Me.SendAnalyticsButton = New System.Windows.Forms.Button()
        Me.LabelStatus = New System.Windows.Forms.Label()
        Me.CloseBtn = New System.Windows.Forms.Button()
        Me.LabelTitle = New System.Windows.Forms.Label()
        Me.LabelLastSent = New System.Windows.Forms.Label()
        Me.DownloadAnalyticsButton = New System.Windows.Forms.Button()
        Me.CustomerNameTextBox = New System.Windows.Forms.TextBox()
        Me.CustomerNameLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'SendAnalyticsButton
        '
        Me.SendAnalyticsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SendAnalyticsButton.BackColor = System.Drawing.SystemColors.Control
        Me.SendAnalyticsButton.Enabled = False
        Me.SendAnalyticsButton.Location = New System.Drawing.Point(232, 116)
        Me.SendAnalyticsButton.Name = "SendAnalyticsButton"
        Me.SendAnalyticsButton.Size = New System.Drawing.Size(69, 23)
        Me.SendAnalyticsButton.TabIndex = 10
        Me.SendAnalyticsButton.Text = "Send"
        Me.SendAnalyticsButton.UseVisualStyleBackColor = False
        '
        'LabelStatus
        '
        Me.LabelStatus.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelStatus.ForeColor = System.Drawing.Color.Gray
        Me.LabelStatus.Location = New System.Drawing.Point(9, 58)
        Me.LabelStatus.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelStatus.Name = "LabelStatus"
        Me.LabelStatus.Size = New System.Drawing.Size(311, 17)
        Me.LabelStatus.TabIndex = 11
        Me.LabelStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CloseBtn
        '
        Me.CloseBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseBtn.BackColor = System.Drawing.SystemColors.Control
        Me.CloseBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseBtn.Location = New System.Drawing.Point(307, 116)
        Me.CloseBtn.Name = "CloseBtn"
        Me.CloseBtn.Size = New System.Drawing.Size(75, 23)
        Me.CloseBtn.TabIndex = 12
        Me.CloseBtn.Text = "Close"
        Me.CloseBtn.UseVisualStyleBackColor = False
        '
        'LabelTitle
        '
        Me.LabelTitle.Font = New System.Drawing.Font("Arial", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTitle.ForeColor = System.Drawing.Color.Black
        Me.LabelTitle.Location = New System.Drawing.Point(5, 7)
        Me.LabelTitle.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelTitle.Name = "LabelTitle"
        Me.LabelTitle.Size = New System.Drawing.Size(355, 39)
        Me.LabelTitle.TabIndex = 13
        Me.LabelTitle.Text = "Send Analytics to Contoso"
        Me.LabelTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelLastSent
        '
        Me.LabelLastSent.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelLastSent.ForeColor = System.Drawing.Color.Black
        Me.LabelLastSent.Location = New System.Drawing.Point(9, 111)
        Me.LabelLastSent.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelLastSent.Name = "LabelLastSent"
        Me.LabelLastSent.Size = New System.Drawing.Size(217, 35)
        Me.LabelLastSent.TabIndex = 14
        Me.LabelLastSent.Text = "Checking connection... "
        Me.LabelLastSent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DownloadAnalyticsButton
        '
        Me.DownloadAnalyticsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DownloadAnalyticsButton.BackColor = System.Drawing.SystemColors.Control
        Me.DownloadAnalyticsButton.Enabled = False
        Me.DownloadAnalyticsButton.Location = New System.Drawing.Point(232, 116)
        Me.DownloadAnalyticsButton.Name = "DownloadAnalyticsButton"
        Me.DownloadAnalyticsButton.Size = New System.Drawing.Size(69, 23)
        Me.DownloadAnalyticsButton.TabIndex = 15
        Me.DownloadAnalyticsButton.Text = "Download"
        Me.DownloadAnalyticsButton.UseVisualStyleBackColor = False
        '
        'CustomerNameTextBox
        '
        Me.CustomerNameTextBox.Location = New System.Drawing.Point(129, 88)
        Me.CustomerNameTextBox.ForeColor = System.Drawing.Color.Black
        Me.CustomerNameTextBox.Name = "CustomerNameTextBox"
        Me.CustomerNameTextBox.Size = New System.Drawing.Size(172, 20)
        Me.CustomerNameTextBox.TabIndex = 16
        Me.CustomerNameTextBox.Visible = False
        Me.CustomerNameTextBox.Enabled = False
        '
        'CustomerNameLabel
        '
        Me.CustomerNameLabel.Font = New System.Drawing.Font("Arial", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CustomerNameLabel.ForeColor = System.Drawing.Color.Black
        Me.CustomerNameLabel.Location = New System.Drawing.Point(9, 80)
        Me.CustomerNameLabel.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.CustomerNameLabel.Name = "CustomerNameLabel"
        Me.CustomerNameLabel.Size = New System.Drawing.Size(114, 35)
        Me.CustomerNameLabel.TabIndex = 17
        Me.CustomerNameLabel.Text = "Customer Name*"
        Me.CustomerNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CustomerNameLabel.Visible = False
        Me.CustomerNameLabel.Enabled = False
        '
        'FrmAnalytics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(387, 151)
        Me.Controls.Add(Me.CustomerNameLabel)
        Me.Controls.Add(Me.CustomerNameTextBox)
        Me.Controls.Add(Me.DownloadAnalyticsButton)
        Me.Controls.Add(Me.LabelLastSent)
        Me.Controls.Add(Me.LabelTitle)
        Me.Controls.Add(Me.CloseBtn)
        Me.Controls.Add(Me.LabelStatus)
        Me.Controls.Add(Me.SendAnalyticsButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAnalytics"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Analytics"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SendAnalyticsButton As System.Windows.Forms.Button
    Friend WithEvents LabelStatus As System.Windows.Forms.Label
    Friend WithEvents CloseBtn As System.Windows.Forms.Button
    Friend WithEvents LabelTitle As System.Windows.Forms.Label
    Friend WithEvents LabelLastSent As System.Windows.Forms.Label
    Friend WithEvents DownloadAnalyticsButton As Button
    Friend WithEvents CustomerNameTextBox As TextBox
    Friend WithEvents CustomerNameLabel As System.Windows.Forms.Label
End Class
