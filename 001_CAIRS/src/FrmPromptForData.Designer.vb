<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmPromptForData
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
        Me.grpAll = New Infragistics.Win.Misc.UltraGroupBox()
        Me.grdData = New CAIRS.GridControl()
        Me.btnOK = New Infragistics.Win.Misc.UltraButton()
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAll
        '
        Me.grpAll.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RectangularSolid
        Me.grpAll.Controls.Add(Me.btnOK)
        Me.grpAll.Controls.Add(Me.grdData)
        Me.grpAll.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpAll.Location = New System.Drawing.Point(0, 0)
        Me.grpAll.Name = "grpAll"
        Me.grpAll.Size = New System.Drawing.Size(461, 225)
        Me.grpAll.TabIndex = 0
        Me.grpAll.Text = "Please provide the data specified below:"
        Me.grpAll.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2010
        '
        'grdData
        '
        Me.grdData.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdData.Location = New System.Drawing.Point(5, 25)
        Me.grdData.Name = "grdData"
        Me.grdData.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdData.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdData.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdData.Size = New System.Drawing.Size(451, 156)
        Me.grdData.TabIndex = 0
        '
        'btnOK
        '
        Me.btnOK.ButtonStyle = Infragistics.Win.UIElementButtonStyle.Office2010BackstageButton
        Me.btnOK.Location = New System.Drawing.Point(335, 187)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(121, 32)
        Me.btnOK.TabIndex = 1
        Me.btnOK.Text = "&OK"
        '
        'FrmPromptForData
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(461, 225)
        Me.Controls.Add(Me.grpAll)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmPromptForData"
        Me.Text = "Prompt for data"
        CType(Me.grpAll, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grpAll As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdData As GridControl
    Friend WithEvents btnOK As Infragistics.Win.Misc.UltraButton
End Class
