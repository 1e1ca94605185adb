<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SetWebServiceUrl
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
        Me.btnAdvanced = New System.Windows.Forms.Button
        Me.cboxUseSecureConnection = New System.Windows.Forms.CheckBox
        Me.cboxUseDefaultPaths = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.cmbWebServiceURL = New System.Windows.Forms.ComboBox
        Me.btnClear = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'btnAdvanced
        '
        Me.btnAdvanced.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnAdvanced.Location = New System.Drawing.Point(224, 65)
        Me.btnAdvanced.Name = "btnAdvanced"
        Me.btnAdvanced.Size = New System.Drawing.Size(82, 23)
        Me.btnAdvanced.TabIndex = 15
        Me.btnAdvanced.Text = "Advanced"
        Me.btnAdvanced.UseVisualStyleBackColor = True
        Me.btnAdvanced.Visible = False
        '
        'cboxUseSecureConnection
        '
        Me.cboxUseSecureConnection.AutoSize = True
        Me.cboxUseSecureConnection.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboxUseSecureConnection.Location = New System.Drawing.Point(12, 77)
        Me.cboxUseSecureConnection.Name = "cboxUseSecureConnection"
        Me.cboxUseSecureConnection.Size = New System.Drawing.Size(142, 17)
        Me.cboxUseSecureConnection.TabIndex = 14
        Me.cboxUseSecureConnection.Text = "Use secure connection?"
        Me.cboxUseSecureConnection.UseVisualStyleBackColor = True
        '
        'cboxUseDefaultPaths
        '
        Me.cboxUseDefaultPaths.AutoSize = True
        Me.cboxUseDefaultPaths.Checked = True
        Me.cboxUseDefaultPaths.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cboxUseDefaultPaths.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cboxUseDefaultPaths.Location = New System.Drawing.Point(12, 54)
        Me.cboxUseDefaultPaths.Name = "cboxUseDefaultPaths"
        Me.cboxUseDefaultPaths.Size = New System.Drawing.Size(126, 17)
        Me.cboxUseDefaultPaths.TabIndex = 13
        Me.cboxUseDefaultPaths.Text = "Use default address?"
        Me.cboxUseDefaultPaths.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(221, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Enter the web address of the cairs.net system"
        '
        'btnOK
        '
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnOK.Location = New System.Drawing.Point(404, 25)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(75, 23)
        Me.btnOK.TabIndex = 10
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnCancel.Location = New System.Drawing.Point(404, 65)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cmbWebServiceURL
        '
        Me.cmbWebServiceURL.FormattingEnabled = True
        Me.cmbWebServiceURL.Location = New System.Drawing.Point(12, 25)
        Me.cmbWebServiceURL.Name = "cmbWebServiceURL"
        Me.cmbWebServiceURL.Size = New System.Drawing.Size(386, 21)
        Me.cmbWebServiceURL.TabIndex = 16
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(312, 65)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(86, 23)
        Me.btnClear.TabIndex = 17
        Me.btnClear.Text = "Clear History"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'Frm_SetWebServiceUrl
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(485, 103)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.cmbWebServiceURL)
        Me.Controls.Add(Me.btnAdvanced)
        Me.Controls.Add(Me.cboxUseSecureConnection)
        Me.Controls.Add(Me.cboxUseDefaultPaths)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Frm_SetWebServiceUrl"
        Me.Text = "Set cairs.net web address"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnAdvanced As System.Windows.Forms.Button
    Friend WithEvents cboxUseSecureConnection As System.Windows.Forms.CheckBox
    Friend WithEvents cboxUseDefaultPaths As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbWebServiceURL As System.Windows.Forms.ComboBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
End Class
