<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmVendorMediaGroupListDetail
    Inherits CAIRS.FrmGenericEditDetails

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
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl()
        Me.grdProjectFiles = New CAIRS.GridControl()
        Me.SuspendLayout()
        '
        'amcSubFormDerived
        '
        Me.amcSubFormDerived.BackColor = System.Drawing.Color.Silver
        Me.amcSubFormDerived.BannerImage = Nothing
        Me.amcSubFormDerived.BannerLabelText = Nothing
        Me.amcSubFormDerived.BannerVisible = False
        Me.amcSubFormDerived.Caption = Nothing
        Me.amcSubFormDerived.DefaultCustomDisplayDataset = Nothing
        Me.amcSubFormDerived.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcSubFormDerived.DontRetrieveDropDown = Nothing
        Me.amcSubFormDerived.IsValidateParticularFields = False
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 0)
        Me.amcSubFormDerived.LstLimitFieldVisibility = Nothing
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(787, 191)
        Me.amcSubFormDerived.SuspendDisplayCustomizationChangeSaving = False
        Me.amcSubFormDerived.TabIndex = 21
        '
        'grdProjectFiles
        '
        Me.grdProjectFiles.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdProjectFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdProjectFiles.Location = New System.Drawing.Point(0, 191)
        Me.grdProjectFiles.Name = "grdProjectFiles"
        Me.grdProjectFiles.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdProjectFiles.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdProjectFiles.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdProjectFiles.Size = New System.Drawing.Size(787, 369)
        Me.grdProjectFiles.TabIndex = 22
        '
        'FrmVendorMediaGroupListDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(787, 583)
        Me.Controls.Add(Me.grdProjectFiles)
        Me.Controls.Add(Me.amcSubFormDerived)
        Me.Name = "FrmVendorMediaGroupListDetail"
        Me.Text = "FrmVendorMediaGroupListDetail"
        Me.Controls.SetChildIndex(Me.amcSubFormDerived, 0)
        Me.Controls.SetChildIndex(Me.grdProjectFiles, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcSubFormDerived As CAIRS.AddModifyDisplayControl
    Friend WithEvents grdProjectFiles As CAIRS.GridControl
End Class
