<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTestUtilityMenu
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
        Me.btnGenNavCrud = New System.Windows.Forms.Button()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.btnAutomatedTest = New System.Windows.Forms.Button()
        Me.btnNavKeys = New System.Windows.Forms.Button()
        Me.btnObjectStorage = New System.Windows.Forms.Button()
        Me.btnQueryTest = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btnGenNavCrud
        '
        Me.btnGenNavCrud.Location = New System.Drawing.Point(12, 12)
        Me.btnGenNavCrud.Name = "btnGenNavCrud"
        Me.btnGenNavCrud.Size = New System.Drawing.Size(161, 23)
        Me.btnGenNavCrud.TabIndex = 0
        Me.btnGenNavCrud.Text = "Generate NAV/CRUD sheet"
        Me.btnGenNavCrud.UseVisualStyleBackColor = True
        '
        'txtLog
        '
        Me.txtLog.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtLog.Location = New System.Drawing.Point(0, 541)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(1190, 208)
        Me.txtLog.TabIndex = 1
        '
        'btnAutomatedTest
        '
        Me.btnAutomatedTest.Location = New System.Drawing.Point(12, 41)
        Me.btnAutomatedTest.Name = "btnAutomatedTest"
        Me.btnAutomatedTest.Size = New System.Drawing.Size(161, 23)
        Me.btnAutomatedTest.TabIndex = 2
        Me.btnAutomatedTest.Text = "Automated Test"
        Me.btnAutomatedTest.UseVisualStyleBackColor = True
        '
        'btnNavKeys
        '
        Me.btnNavKeys.Location = New System.Drawing.Point(12, 70)
        Me.btnNavKeys.Name = "btnNavKeys"
        Me.btnNavKeys.Size = New System.Drawing.Size(161, 23)
        Me.btnNavKeys.TabIndex = 3
        Me.btnNavKeys.Text = "Generate NAV/Key Sheet"
        Me.btnNavKeys.UseVisualStyleBackColor = True
        '
        'btnObjectStorage
        '
        Me.btnObjectStorage.Location = New System.Drawing.Point(12, 99)
        Me.btnObjectStorage.Name = "btnObjectStorage"
        Me.btnObjectStorage.Size = New System.Drawing.Size(161, 23)
        Me.btnObjectStorage.TabIndex = 4
        Me.btnObjectStorage.Text = "Object Storage"
        Me.btnObjectStorage.UseVisualStyleBackColor = True
        '
        'btnQueryTest
        '
        Me.btnQueryTest.Location = New System.Drawing.Point(12, 128)
        Me.btnQueryTest.Name = "btnQueryTest"
        Me.btnQueryTest.Size = New System.Drawing.Size(161, 23)
        Me.btnQueryTest.TabIndex = 5
        Me.btnQueryTest.Text = "Query Test"
        Me.btnQueryTest.UseVisualStyleBackColor = True
        '
        'FrmTestUtilityMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1190, 749)
        Me.Controls.Add(Me.btnQueryTest)
        Me.Controls.Add(Me.btnObjectStorage)
        Me.Controls.Add(Me.btnNavKeys)
        Me.Controls.Add(Me.btnAutomatedTest)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.btnGenNavCrud)
        Me.Name = "FrmTestUtilityMenu"
        Me.Text = "Test Utility"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents btnGenNavCrud As System.Windows.Forms.Button
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents btnAutomatedTest As System.Windows.Forms.Button
    Friend WithEvents btnNavKeys As System.Windows.Forms.Button
    Friend WithEvents btnObjectStorage As System.Windows.Forms.Button
    Friend WithEvents btnQueryTest As System.Windows.Forms.Button
End Class
