<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTransferProgress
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
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.grpAll = New Infragistics.Win.Misc.UltraGroupBox
        Me.lblItemDetails = New Infragistics.Win.Misc.UltraLabel
        Me.lblGroupDetails = New Infragistics.Win.Misc.UltraLabel
        Me.lblGeneralInformation = New Infragistics.Win.Misc.UltraLabel
        Me.gasWait = New System.Windows.Forms.ProgressBar
        Me.btnCancel = New Infragistics.Win.Misc.UltraButton
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAll
        '
        Me.grpAll.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RaisedInner
        Me.grpAll.Controls.Add(Me.lblItemDetails)
        Me.grpAll.Controls.Add(Me.lblGroupDetails)
        Me.grpAll.Controls.Add(Me.lblGeneralInformation)
        Me.grpAll.Controls.Add(Me.gasWait)
        Me.grpAll.Controls.Add(Me.btnCancel)
        Me.grpAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAll.Location = New System.Drawing.Point(0, 0)
        Me.grpAll.Name = "grpAll"
        Me.grpAll.Size = New System.Drawing.Size(483, 94)
        Me.grpAll.TabIndex = 0
        Me.grpAll.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'lblItemDetails
        '
        Me.lblItemDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.TextVAlignAsString = "Bottom"
        Me.lblItemDetails.Appearance = Appearance1
        Me.lblItemDetails.Location = New System.Drawing.Point(4, 81)
        Me.lblItemDetails.Name = "lblItemDetails"
        Me.lblItemDetails.Size = New System.Drawing.Size(368, 21)
        Me.lblItemDetails.TabIndex = 4
        '
        'lblGroupDetails
        '
        Me.lblGroupDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Appearance2.TextVAlignAsString = "Middle"
        Me.lblGroupDetails.Appearance = Appearance2
        Me.lblGroupDetails.Location = New System.Drawing.Point(4, 50)
        Me.lblGroupDetails.Name = "lblGroupDetails"
        Me.lblGroupDetails.Size = New System.Drawing.Size(475, 24)
        Me.lblGroupDetails.TabIndex = 3
        Me.lblGroupDetails.WrapText = False
        '
        'lblGeneralInformation
        '
        Me.lblGeneralInformation.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance3.BackColor = System.Drawing.Color.Transparent
        Appearance3.TextVAlignAsString = "Middle"
        Me.lblGeneralInformation.Appearance = Appearance3
        Me.lblGeneralInformation.Location = New System.Drawing.Point(4, 5)
        Me.lblGeneralInformation.Name = "lblGeneralInformation"
        Me.lblGeneralInformation.Size = New System.Drawing.Size(475, 18)
        Me.lblGeneralInformation.TabIndex = 2
        Me.lblGeneralInformation.Text = "Transferring data . . .  Please wait."
        Me.lblGeneralInformation.WrapText = False
        '
        'gasWait
        '
        Me.gasWait.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gasWait.Location = New System.Drawing.Point(4, 29)
        Me.gasWait.Name = "gasWait"
        Me.gasWait.Size = New System.Drawing.Size(475, 16)
        Me.gasWait.TabIndex = 1
        Me.gasWait.Value = 50
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2003Button
        Me.btnCancel.Location = New System.Drawing.Point(378, 64)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(101, 26)
        Me.btnCancel.TabIndex = 0
        Me.btnCancel.Text = "&Cancel"
        '
        'FrmTransferProgress
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(483, 94)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FrmTransferProgress"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Transferring Data . . ."
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpAll As Global.Infragistics.Win.Misc.UltraGroupBox
    Private WithEvents gasWait As System.Windows.Forms.ProgressBar
    Private WithEvents btnCancel As Global.Infragistics.Win.Misc.UltraButton
    Private WithEvents lblGroupDetails As Global.Infragistics.Win.Misc.UltraLabel
    Private WithEvents lblGeneralInformation As Global.Infragistics.Win.Misc.UltraLabel
    Private WithEvents lblItemDetails As Global.Infragistics.Win.Misc.UltraLabel

End Class
