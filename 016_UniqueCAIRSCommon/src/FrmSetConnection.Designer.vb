<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSetConnection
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cboxUseSecureConnection = New System.Windows.Forms.CheckBox()
        Me.cboxUseDefaultPaths = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.txtWebServiceURL = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(499, 242)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cboxUseSecureConnection)
        Me.TabPage1.Controls.Add(Me.cboxUseDefaultPaths)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.btnOK)
        Me.TabPage1.Controls.Add(Me.txtWebServiceURL)
        Me.TabPage1.Controls.Add(Me.btnCancel)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(491, 216)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Web Service Connection"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'cboxUseSecureConnection
        '
        Me.cboxUseSecureConnection.AutoSize = True
        Me.cboxUseSecureConnection.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboxUseSecureConnection.Location = New System.Drawing.Point(9, 85)
        Me.cboxUseSecureConnection.Name = "cboxUseSecureConnection"
        Me.cboxUseSecureConnection.Size = New System.Drawing.Size(142, 17)
        Me.cboxUseSecureConnection.TabIndex = 21
        Me.cboxUseSecureConnection.Text = "Use secure connection?"
        Me.cboxUseSecureConnection.UseVisualStyleBackColor = True
        '
        'cboxUseDefaultPaths
        '
        Me.cboxUseDefaultPaths.AutoSize = True
        Me.cboxUseDefaultPaths.Checked = True
        Me.cboxUseDefaultPaths.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxUseDefaultPaths.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboxUseDefaultPaths.Location = New System.Drawing.Point(9, 62)
        Me.cboxUseDefaultPaths.Name = "cboxUseDefaultPaths"
        Me.cboxUseDefaultPaths.Size = New System.Drawing.Size(126, 17)
        Me.cboxUseDefaultPaths.TabIndex = 20
        Me.cboxUseDefaultPaths.Text = "Use default address?"
        Me.cboxUseDefaultPaths.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(6, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Enter the web address of the cairs.net system"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(329, 187)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 18
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'txtWebServiceURL
        '
        Me.txtWebServiceURL.Location = New System.Drawing.Point(9, 36)
        Me.txtWebServiceURL.Name = "txtWebServiceURL"
        Me.txtWebServiceURL.Size = New System.Drawing.Size(467, 20)
        Me.txtWebServiceURL.TabIndex = 17
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(410, 185)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 16
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(491, 216)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "SQL Connection"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FrmSetConnection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 242)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "FrmSetConnection"
        Me.Text = "cairs.net server connection"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents cboxUseSecureConnection As System.Windows.Forms.CheckBox
    Friend WithEvents cboxUseDefaultPaths As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtWebServiceURL As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
