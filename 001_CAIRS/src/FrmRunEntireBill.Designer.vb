<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmRunEntireBill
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.btnSchedule = New Infragistics.Win.Misc.UltraButton()
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.lblScheduleDate = New Infragistics.Win.Misc.UltraLabel()
        Me.dtpScheduleDate = New Infragistics.Win.UltraWinEditors.UltraDateTimeEditor()
        Me.btnViewCycle = New Infragistics.Win.Misc.UltraButton()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.dtpScheduleDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.btnViewCycle)
        Me.UltraGroupBox1.Controls.Add(Me.btnSchedule)
        Me.UltraGroupBox1.Controls.Add(Me.btnCancel)
        Me.UltraGroupBox1.Controls.Add(Me.lblScheduleDate)
        Me.UltraGroupBox1.Controls.Add(Me.dtpScheduleDate)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(426, 106)
        Me.UltraGroupBox1.TabIndex = 0
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'btnSchedule
        '
        Me.btnSchedule.Location = New System.Drawing.Point(206, 71)
        Me.btnSchedule.Name = "btnSchedule"
        Me.btnSchedule.Size = New System.Drawing.Size(101, 23)
        Me.btnSchedule.TabIndex = 1
        Me.btnSchedule.Text = "&Schedule"
        '
        'btnCancel
        '
        Me.btnCancel.Location = New System.Drawing.Point(313, 71)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(101, 23)
        Me.btnCancel.TabIndex = 2
        Me.btnCancel.Text = "&Cancel"
        '
        'lblScheduleDate
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Me.lblScheduleDate.Appearance = Appearance1
        Me.lblScheduleDate.AutoSize = True
        Me.lblScheduleDate.Location = New System.Drawing.Point(12, 12)
        Me.lblScheduleDate.Name = "lblScheduleDate"
        Me.lblScheduleDate.Size = New System.Drawing.Size(85, 17)
        Me.lblScheduleDate.TabIndex = 1
        Me.lblScheduleDate.Text = "lblScheduleDate"
        '
        'dtpScheduleDate
        '
        Me.dtpScheduleDate.DateTime = New Date(0)
        Me.dtpScheduleDate.Location = New System.Drawing.Point(12, 36)
        Me.dtpScheduleDate.MaskInput = "{date} {time}"
        Me.dtpScheduleDate.Name = "dtpScheduleDate"
        Me.dtpScheduleDate.Size = New System.Drawing.Size(402, 24)
        Me.dtpScheduleDate.TabIndex = 0
        Me.dtpScheduleDate.Value = New Date(0)
        '
        'btnViewCycle
        '
        Me.btnViewCycle.Location = New System.Drawing.Point(99, 71)
        Me.btnViewCycle.Name = "btnViewCycle"
        Me.btnViewCycle.Size = New System.Drawing.Size(101, 23)
        Me.btnViewCycle.TabIndex = 3
        Me.btnViewCycle.Text = "&View Cycle Plan"
        '
        'FrmRunEntireBill
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(426, 106)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FrmRunEntireBill"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = " Schedule Bill"
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        Me.UltraGroupBox1.PerformLayout()
        CType(Me.dtpScheduleDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents dtpScheduleDate As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents btnSchedule As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents lblScheduleDate As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnViewCycle As Infragistics.Win.Misc.UltraButton
End Class
