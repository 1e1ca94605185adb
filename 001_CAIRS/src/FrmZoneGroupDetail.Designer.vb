<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmZoneGroupDetail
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
        Me.GridSearchControl1 = New CAIRS.GridSearchControl()
        Me.GridControl1 = New CAIRS.GridControl()
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl()
        Me.SuspendLayout()
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Pick List"
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 80)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(518, 35)
        Me.GridSearchControl1.TabIndex = 9
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'GridControl1
        '
        Me.GridControl1.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.GridDataset = Nothing
        Me.GridControl1.Location = New System.Drawing.Point(0, 115)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.GridControl1.Size = New System.Drawing.Size(518, 192)
        Me.GridControl1.TabIndex = 8
        '
        'amcSubFormDerived
        '
        Me.amcSubFormDerived.BackColor = System.Drawing.Color.Silver
        Me.amcSubFormDerived.BannerImage = Nothing
        Me.amcSubFormDerived.BannerLabelText = Nothing
        Me.amcSubFormDerived.BannerVisible = False
        Me.amcSubFormDerived.Caption = Nothing
        Me.amcSubFormDerived.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 0)
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(518, 80)
        Me.amcSubFormDerived.TabIndex = 10
        '
        'FrmZoneGroupDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 307)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.Controls.Add(Me.amcSubFormDerived)
        Me.Name = "FrmZoneGroupDetail"
        Me.Text = "FrmZoneGroupDetail"
        Me.Controls.SetChildIndex(Me.amcSubFormDerived, 0)
        Me.Controls.SetChildIndex(Me.GridSearchControl1, 0)
        Me.Controls.SetChildIndex(Me.GridControl1, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents GridControl1 As GridControl
    Friend WithEvents amcSubFormDerived As AddModifyDisplayControl
End Class
