<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingFinancialSummaryDetail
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
        Me.grdBills = New CAIRS.GridControl
        Me.srchBills = New CAIRS.GridSearchControl
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl
        Me.SuspendLayout()
        '
        'grdBills
        '
        Me.grdBills.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBills.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdBills.GridDataset = Nothing
        Me.grdBills.Location = New System.Drawing.Point(0, 200)
        Me.grdBills.Name = "grdBills"
        Me.grdBills.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdBills.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdBills.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdBills.Size = New System.Drawing.Size(822, 323)
        Me.grdBills.TabIndex = 11
        '
        'srchBills
        '
        Me.srchBills.BackColor = System.Drawing.SystemColors.Control
        Me.srchBills.BannerImage = Global.CAIRS.My.Resources.Images.Billing_24
        Me.srchBills.BannerLabelText = "Financial Summary"
        Me.srchBills.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchBills.InitialSearchText = "Search"
        Me.srchBills.CustomLinkText = "Next"
        Me.srchBills.CustomLinkVisible = False
        Me.srchBills.Location = New System.Drawing.Point(0, 165)
        Me.srchBills.Name = "srchBills"
        Me.srchBills.Size = New System.Drawing.Size(822, 35)
        Me.srchBills.TabIndex = 12
        Me.srchBills.TableSearchResults = Nothing
        Me.srchBills.TableToSearch = Nothing
        '
        'amcSubFormDerived
        '
        Me.amcSubFormDerived.BackColor = System.Drawing.Color.Silver
        Me.amcSubFormDerived.BannerImage = Nothing
        Me.amcSubFormDerived.BannerLabelText = Nothing
        Me.amcSubFormDerived.BannerVisible = False
        Me.amcSubFormDerived.Caption = Nothing
        Me.amcSubFormDerived.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcSubFormDerived.DontRetrieveDropDown = Nothing
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 0)
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(822, 165)
        Me.amcSubFormDerived.TabIndex = 13
        '
        'FrmBillCycleHistoryDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(822, 523)
        Me.Controls.Add(Me.grdBills)
        Me.Controls.Add(Me.srchBills)
        Me.Controls.Add(Me.amcSubFormDerived)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillCycleHistoryDetail"
        Me.Text = "FrmBillCycleHistoryDetail"
        Me.Controls.SetChildIndex(Me.amcSubFormDerived, 0)
        Me.Controls.SetChildIndex(Me.srchBills, 0)
        Me.Controls.SetChildIndex(Me.grdBills, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdBills As GridControl
    Friend WithEvents srchBills As CAIRS.GridSearchControl
    Friend WithEvents amcSubFormDerived As AddModifyDisplayControl
End Class
