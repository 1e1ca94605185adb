<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRunBillNow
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.btnViewCycle = New Infragistics.Win.Misc.UltraButton()
        Me.btnYes = New Infragistics.Win.Misc.UltraButton()
        Me.btnNo = New Infragistics.Win.Misc.UltraButton()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.btnNo)
        Me.UltraGroupBox1.Controls.Add(Me.btnYes)
        Me.UltraGroupBox1.Controls.Add(Me.btnViewCycle)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel2)
        Me.UltraGroupBox1.Controls.Add(Me.UltraLabel1)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(496, 128)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'UltraLabel1
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel1.Appearance = Appearance1
        Me.UltraLabel1.Location = New System.Drawing.Point(12, 12)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(478, 31)
        Me.UltraLabel1.TabIndex = 0
        Me.UltraLabel1.Text = "The Bill will run based on the Billing Cycle Plan's Run Month and Run Day. Select" & _
            " View Cycle Plan to review the existing billing cycle."
        '
        'UltraLabel2
        '
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Me.UltraLabel2.Appearance = Appearance2
        Me.UltraLabel2.Location = New System.Drawing.Point(12, 49)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(472, 23)
        Me.UltraLabel2.TabIndex = 1
        Me.UltraLabel2.Text = "This process could take several hours. Are you sure you want to continue?"
        '
        'btnViewCycle
        '
        Me.btnViewCycle.Location = New System.Drawing.Point(175, 94)
        Me.btnViewCycle.Name = "btnViewCycle"
        Me.btnViewCycle.Size = New System.Drawing.Size(101, 23)
        Me.btnViewCycle.TabIndex = 2
        Me.btnViewCycle.Text = "&View Cycle Plan"
        '
        'btnYes
        '
        Me.btnYes.Location = New System.Drawing.Point(282, 94)
        Me.btnYes.Name = "btnYes"
        Me.btnYes.Size = New System.Drawing.Size(101, 23)
        Me.btnYes.TabIndex = 3
        Me.btnYes.Text = "&Yes"
        '
        'btnNo
        '
        Me.btnNo.Location = New System.Drawing.Point(389, 94)
        Me.btnNo.Name = "btnNo"
        Me.btnNo.Size = New System.Drawing.Size(101, 23)
        Me.btnNo.TabIndex = 4
        Me.btnNo.Text = "&No"
        '
        'FrmRunBillNow
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(496, 128)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmRunBillNow"
        Me.Text = " Run Bill"
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents btnNo As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnYes As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnViewCycle As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
End Class
