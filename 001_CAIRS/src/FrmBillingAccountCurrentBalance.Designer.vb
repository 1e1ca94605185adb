<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingAccountCurrentBalance
    Inherits FrmGenericEditDetails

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
        Me.srchSetupBalance = New CAIRS.GridSearchControl()
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl()
        Me.amcCurrentBalance = New CAIRS.AddModifyDisplayControl()
        Me.srchCurrentBalance = New CAIRS.GridSearchControl()
        Me.btnDetermineBalance = New Infragistics.Win.Misc.UltraButton()
        Me.srchCurrentBalance.SuspendLayout()
        Me.SuspendLayout()
        '
        'srchSetupBalance
        '
        Me.srchSetupBalance.BackColor = System.Drawing.SystemColors.Control
        Me.srchSetupBalance.BannerImage = My.Resources.Images.Bill_Setup_24
        Me.srchSetupBalance.BannerLabelText = "Determine Balance - Billing Period"
        Me.srchSetupBalance.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchSetupBalance.InitialSearchText = "Search"
        Me.srchSetupBalance.CustomLinkText = "Next"
        Me.srchSetupBalance.CustomLinkVisible = False
        Me.srchSetupBalance.Location = New System.Drawing.Point(0, 0)
        Me.srchSetupBalance.Name = "srchSetupBalance"
        Me.srchSetupBalance.ShowSearchOptions = False
        Me.srchSetupBalance.Size = New System.Drawing.Size(785, 35)
        Me.srchSetupBalance.TabIndex = 11
        Me.srchSetupBalance.TableSearchResults = Nothing
        Me.srchSetupBalance.TableToSearch = Nothing
        '
        'amcSubFormDerived
        '
        Me.amcSubFormDerived.BackColor = System.Drawing.Color.Silver
        Me.amcSubFormDerived.BannerImage = Nothing
        Me.amcSubFormDerived.BannerLabelText = Nothing
        Me.amcSubFormDerived.BannerVisible = False
        Me.amcSubFormDerived.Caption = Nothing
        Me.amcSubFormDerived.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 35)
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(785, 112)
        Me.amcSubFormDerived.TabIndex = 12
        '
        'amcCurrentBalance
        '
        Me.amcCurrentBalance.BackColor = System.Drawing.Color.Silver
        Me.amcCurrentBalance.BannerImage = Nothing
        Me.amcCurrentBalance.BannerLabelText = Nothing
        Me.amcCurrentBalance.BannerVisible = False
        Me.amcCurrentBalance.Caption = Nothing
        Me.amcCurrentBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcCurrentBalance.Location = New System.Drawing.Point(0, 182)
        Me.amcCurrentBalance.ModelState = Nothing
        Me.amcCurrentBalance.Name = "amcCurrentBalance"
        Me.amcCurrentBalance.ShowBannerCaption = False
        Me.amcCurrentBalance.ShowCaption = True
        Me.amcCurrentBalance.ShowCardView = True
        Me.amcCurrentBalance.ShowImageSelectorOnByteField = True
        Me.amcCurrentBalance.Size = New System.Drawing.Size(785, 335)
        Me.amcCurrentBalance.TabIndex = 13
        '
        'srchCurrentBalance
        '
        Me.srchCurrentBalance.BackColor = System.Drawing.SystemColors.Control
        Me.srchCurrentBalance.BannerImage = My.Resources.Images.Billing_24
        Me.srchCurrentBalance.BannerLabelText = "Current Balance"
        Me.srchCurrentBalance.Controls.Add(Me.btnDetermineBalance)
        Me.srchCurrentBalance.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchCurrentBalance.InitialSearchText = "Search"
        Me.srchCurrentBalance.CustomLinkText = "Next"
        Me.srchCurrentBalance.CustomLinkVisible = False
        Me.srchCurrentBalance.Location = New System.Drawing.Point(0, 147)
        Me.srchCurrentBalance.Name = "srchCurrentBalance"
        Me.srchCurrentBalance.ShowSearchOptions = False
        Me.srchCurrentBalance.Size = New System.Drawing.Size(785, 35)
        Me.srchCurrentBalance.TabIndex = 15
        Me.srchCurrentBalance.TableSearchResults = Nothing
        Me.srchCurrentBalance.TableToSearch = Nothing
        '
        'btnDetermineBalance
        '
        Me.btnDetermineBalance.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnDetermineBalance.Location = New System.Drawing.Point(623, 4)
        Me.btnDetermineBalance.Name = "btnDetermineBalance"
        Me.btnDetermineBalance.Size = New System.Drawing.Size(159, 28)
        Me.btnDetermineBalance.TabIndex = 2
        Me.btnDetermineBalance.Text = "Determine &Balance"
        '
        'FrmBillingAccountCurrentBalance
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 517)
        Me.Controls.Add(Me.amcCurrentBalance)
        Me.Controls.Add(Me.srchCurrentBalance)
        Me.Controls.Add(Me.amcSubFormDerived)
        Me.Controls.Add(Me.srchSetupBalance)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillingAccountCurrentBalance"
        Me.Text = "FrmBillingAccountCurrentBalance"
        Me.Controls.SetChildIndex(Me.srchSetupBalance, 0)
        Me.Controls.SetChildIndex(Me.amcSubFormDerived, 0)
        Me.Controls.SetChildIndex(Me.srchCurrentBalance, 0)
        Me.Controls.SetChildIndex(Me.amcCurrentBalance, 0)
        Me.srchCurrentBalance.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents srchSetupBalance As CAIRS.GridSearchControl
    Friend WithEvents amcSubFormDerived As CAIRS.AddModifyDisplayControl
    Friend WithEvents amcCurrentBalance As CAIRS.AddModifyDisplayControl
    Friend WithEvents srchCurrentBalance As CAIRS.GridSearchControl
    Friend WithEvents btnDetermineBalance As Infragistics.Win.Misc.UltraButton
End Class
