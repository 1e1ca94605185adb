<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_PhoneNumDetail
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
        Me.subscriberListBox = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.bldgComboEditor = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.TerminalComboEditor = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.phoneNumComboEditor = New Infragistics.Win.UltraWinEditors.UltraComboEditor()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.bldgComboEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TerminalComboEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.phoneNumComboEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'subscriberListBox
        '
        Me.subscriberListBox.FormattingEnabled = True
        Me.subscriberListBox.ItemHeight = 16
        Me.subscriberListBox.Location = New System.Drawing.Point(143, 186)
        Me.subscriberListBox.Name = "subscriberListBox"
        Me.subscriberListBox.Size = New System.Drawing.Size(261, 116)
        Me.subscriberListBox.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(33, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Building:"
        '
        'bldgComboEditor
        '
        Me.bldgComboEditor.AlwaysInEditMode = True
        Me.bldgComboEditor.AutoComplete = True
        Me.bldgComboEditor.Location = New System.Drawing.Point(143, 28)
        Me.bldgComboEditor.Margin = New System.Windows.Forms.Padding(4)
        Me.bldgComboEditor.Name = "bldgComboEditor"
        Me.bldgComboEditor.Size = New System.Drawing.Size(261, 24)
        Me.bldgComboEditor.TabIndex = 5
        Me.bldgComboEditor.Text = "Select a Building"
        '
        'TerminalComboEditor
        '
        Me.TerminalComboEditor.AlwaysInEditMode = True
        Me.TerminalComboEditor.AutoComplete = True
        Me.TerminalComboEditor.Location = New System.Drawing.Point(143, 78)
        Me.TerminalComboEditor.Margin = New System.Windows.Forms.Padding(4)
        Me.TerminalComboEditor.Name = "TerminalComboEditor"
        Me.TerminalComboEditor.Size = New System.Drawing.Size(261, 24)
        Me.TerminalComboEditor.TabIndex = 6
        '
        'phoneNumComboEditor
        '
        Me.phoneNumComboEditor.AlwaysInEditMode = True
        Me.phoneNumComboEditor.AutoComplete = True
        Me.phoneNumComboEditor.Location = New System.Drawing.Point(143, 130)
        Me.phoneNumComboEditor.Margin = New System.Windows.Forms.Padding(4)
        Me.phoneNumComboEditor.Name = "phoneNumComboEditor"
        Me.phoneNumComboEditor.Size = New System.Drawing.Size(261, 24)
        Me.phoneNumComboEditor.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 82)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 17)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Terminal"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(33, 134)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(103, 17)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Phone Number"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(33, 186)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 17)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Subscribers"
        '
        'Button1
        '
        Me.Button1.Enabled = False
        Me.Button1.Location = New System.Drawing.Point(36, 338)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(141, 23)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "Save"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(263, 338)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(141, 23)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Frm_PhoneNumDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(445, 373)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.phoneNumComboEditor)
        Me.Controls.Add(Me.TerminalComboEditor)
        Me.Controls.Add(Me.bldgComboEditor)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.subscriberListBox)
        Me.Name = "Frm_PhoneNumDetail"
        Me.Text = "Frm_PhoneNumDetail"
        CType(Me.bldgComboEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TerminalComboEditor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.phoneNumComboEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents subscriberListBox As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents bldgComboEditor As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents TerminalComboEditor As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents phoneNumComboEditor As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
