<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmAbout
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LabelCompanyName As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmAbout))
        Me.LabelProductName = New System.Windows.Forms.Label()
        Me.LabelVersion = New System.Windows.Forms.Label()
        Me.LabelCopyright = New System.Windows.Forms.Label()
        Me.LabelCompanyName = New System.Windows.Forms.Label()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.LlblUniqueUrl = New System.Windows.Forms.LinkLabel()
        Me.linkDeploymentLocation = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblConnectionType = New System.Windows.Forms.Label()
        Me.lblNetFramework = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelProductName
        '
        Me.LabelProductName.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProductName.ForeColor = System.Drawing.Color.Gray
        Me.LabelProductName.Location = New System.Drawing.Point(11, 9)
        Me.LabelProductName.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Size = New System.Drawing.Size(308, 40)
        Me.LabelProductName.TabIndex = 0
        Me.LabelProductName.Text = "Product Name"
        Me.LabelProductName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelVersion
        '
        Me.LabelVersion.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelVersion.ForeColor = System.Drawing.Color.Gray
        Me.LabelVersion.Location = New System.Drawing.Point(15, 81)
        Me.LabelVersion.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(311, 17)
        Me.LabelVersion.TabIndex = 2
        Me.LabelVersion.Text = "Version"
        Me.LabelVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelCopyright
        '
        Me.LabelCopyright.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCopyright.ForeColor = System.Drawing.Color.Gray
        Me.LabelCopyright.Location = New System.Drawing.Point(15, 187)
        Me.LabelCopyright.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelCopyright.Name = "LabelCopyright"
        Me.LabelCopyright.Size = New System.Drawing.Size(308, 17)
        Me.LabelCopyright.TabIndex = 7
        Me.LabelCopyright.Text = "Copyright"
        Me.LabelCopyright.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LabelCompanyName
        '
        Me.LabelCompanyName.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelCompanyName.ForeColor = System.Drawing.Color.Gray
        Me.LabelCompanyName.Location = New System.Drawing.Point(15, 160)
        Me.LabelCompanyName.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.LabelCompanyName.Name = "LabelCompanyName"
        Me.LabelCompanyName.Size = New System.Drawing.Size(308, 18)
        Me.LabelCompanyName.TabIndex = 6
        Me.LabelCompanyName.Text = "Company Name"
        Me.LabelCompanyName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OKButton
        '
        Me.OKButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKButton.BackColor = System.Drawing.SystemColors.Control
        Me.OKButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.OKButton.Location = New System.Drawing.Point(465, 223)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(75, 23)
        Me.OKButton.TabIndex = 9
        Me.OKButton.Text = "&OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'lblDesc
        '
        Me.lblDesc.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesc.ForeColor = System.Drawing.Color.Gray
        Me.lblDesc.Location = New System.Drawing.Point(14, 49)
        Me.lblDesc.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(308, 22)
        Me.lblDesc.TabIndex = 1
        Me.lblDesc.Text = "Description"
        Me.lblDesc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LlblUniqueUrl
        '
        Me.LlblUniqueUrl.AutoSize = True
        Me.LlblUniqueUrl.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LlblUniqueUrl.LinkColor = System.Drawing.Color.Gray
        Me.LlblUniqueUrl.Location = New System.Drawing.Point(15, 204)
        Me.LlblUniqueUrl.Name = "LlblUniqueUrl"
        Me.LlblUniqueUrl.Size = New System.Drawing.Size(147, 17)
        Me.LlblUniqueUrl.TabIndex = 8
        Me.LlblUniqueUrl.TabStop = True
        Me.LlblUniqueUrl.Text = "http://www.vendor.example"
        Me.LlblUniqueUrl.VisitedLinkColor = System.Drawing.Color.Gray
        '
        'linkDeploymentLocation
        '
        Me.linkDeploymentLocation.AutoSize = True
        Me.linkDeploymentLocation.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.linkDeploymentLocation.LinkColor = System.Drawing.Color.Gray
        Me.linkDeploymentLocation.Location = New System.Drawing.Point(15, 115)
        Me.linkDeploymentLocation.Name = "linkDeploymentLocation"
        Me.linkDeploymentLocation.Size = New System.Drawing.Size(135, 17)
        Me.linkDeploymentLocation.TabIndex = 5
        Me.linkDeploymentLocation.TabStop = True
        Me.linkDeploymentLocation.Text = "Installation Location"
        Me.linkDeploymentLocation.VisitedLinkColor = System.Drawing.Color.Gray
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(392, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(131, 120)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'lblConnectionType
        '
        Me.lblConnectionType.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblConnectionType.ForeColor = System.Drawing.Color.Gray
        Me.lblConnectionType.Location = New System.Drawing.Point(15, 135)
        Me.lblConnectionType.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblConnectionType.Name = "lblConnectionType"
        Me.lblConnectionType.Size = New System.Drawing.Size(508, 15)
        Me.lblConnectionType.TabIndex = 11
        Me.lblConnectionType.Text = "Connection Type"
        Me.lblConnectionType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblNetFramework
        '
        Me.lblNetFramework.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNetFramework.ForeColor = System.Drawing.Color.Gray
        Me.lblNetFramework.Location = New System.Drawing.Point(15, 232)
        Me.lblNetFramework.Margin = New System.Windows.Forms.Padding(6, 0, 3, 0)
        Me.lblNetFramework.Name = "lblNetFramework"
        Me.lblNetFramework.Size = New System.Drawing.Size(411, 17)
        Me.lblNetFramework.TabIndex = 12
        Me.lblNetFramework.Text = ".net Framework"
        Me.lblNetFramework.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FrmAbout
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(552, 258)
        Me.Controls.Add(Me.lblNetFramework)
        Me.Controls.Add(Me.lblConnectionType)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.linkDeploymentLocation)
        Me.Controls.Add(Me.LlblUniqueUrl)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.LabelCompanyName)
        Me.Controls.Add(Me.LabelCopyright)
        Me.Controls.Add(Me.LabelVersion)
        Me.Controls.Add(Me.LabelProductName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmAbout"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About CAIRS.NET"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelProductName As System.Windows.Forms.Label
    Friend WithEvents LabelVersion As System.Windows.Forms.Label
    Friend WithEvents LabelCopyright As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents LlblUniqueUrl As System.Windows.Forms.LinkLabel
    Friend WithEvents linkDeploymentLocation As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblConnectionType As System.Windows.Forms.Label
    Friend WithEvents lblNetFramework As System.Windows.Forms.Label

End Class
