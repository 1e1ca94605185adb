<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWaiting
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
        Dim Appearance33 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.lblGeneralInformation = New Infragistics.Win.Misc.UltraLabel
        Me.grpAll = New Infragistics.Win.Misc.UltraGroupBox
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblGeneralInformation
        '
        Appearance33.BackColor = System.Drawing.Color.Transparent
        Appearance33.TextHAlignAsString = "Center"
        Appearance33.TextVAlignAsString = "Middle"
        Me.lblGeneralInformation.Appearance = Appearance33
        Me.lblGeneralInformation.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGeneralInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!)
        Me.lblGeneralInformation.Location = New System.Drawing.Point(1, 0)
        Me.lblGeneralInformation.Name = "lblGeneralInformation"
        Me.lblGeneralInformation.Size = New System.Drawing.Size(326, 51)
        Me.lblGeneralInformation.TabIndex = 2
        Me.lblGeneralInformation.Text = "Retrieving data . . .  Please wait."
        Me.lblGeneralInformation.WrapText = False
        '
        'grpAll
        '
        Me.grpAll.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularSolid
        Me.grpAll.Controls.Add(Me.lblGeneralInformation)
        Me.grpAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAll.Location = New System.Drawing.Point(0, 0)
        Me.grpAll.Name = "grpAll"
        Me.grpAll.Size = New System.Drawing.Size(328, 52)
        Me.grpAll.TabIndex = 1
        Me.grpAll.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'FrmWaiting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(328, 52)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpAll)
        Me.Name = "FrmWaiting"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblGeneralInformation As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grpAll As Infragistics.Win.Misc.UltraGroupBox
End Class
