<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillOverlayDetail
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
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.amcSubFormDerived = New AddModifyDisplayControl()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.UltraTextEditor1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.bannerText = New GridSearchControl()
        Me.UltraPanel1 = New Infragistics.Win.Misc.UltraPanel()
        Me.picAttachedImage = New Infragistics.Win.UltraWinEditors.UltraPictureBox()
        Me.bannerImage = New GridSearchControl()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraPanel1.ClientArea.SuspendLayout()
        Me.UltraPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.amcSubFormDerived.Size = New System.Drawing.Size(664, 182)
        Me.amcSubFormDerived.TabIndex = 11
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 182)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.UltraTextEditor1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.bannerText)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.UltraPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.bannerImage)
        Me.SplitContainer1.Size = New System.Drawing.Size(664, 265)
        Me.SplitContainer1.SplitterDistance = 338
        Me.SplitContainer1.TabIndex = 12
        '
        'UltraTextEditor1
        '
        Me.UltraTextEditor1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTextEditor1.Location = New System.Drawing.Point(0, 36)
        Me.UltraTextEditor1.Multiline = True
        Me.UltraTextEditor1.Name = "UltraTextEditor1"
        Me.UltraTextEditor1.Scrollbars = System.Windows.Forms.ScrollBars.Both
        Me.UltraTextEditor1.Size = New System.Drawing.Size(338, 229)
        Me.UltraTextEditor1.TabIndex = 1
        '
        'bannerText
        '
        Me.bannerText.BackColor = System.Drawing.SystemColors.Control
        Me.bannerText.BannerImage = My.Resources.Images.Notepad_32
        Me.bannerText.BannerLabelText = "Text"
        Me.bannerText.Dock = System.Windows.Forms.DockStyle.Top
        Me.bannerText.InitialSearchText = "Search"
        Me.bannerText.CustomLinkText = "Next"
        Me.bannerText.CustomLinkVisible = False
        Me.bannerText.Location = New System.Drawing.Point(0, 0)
        Me.bannerText.Name = "bannerText"
        Me.bannerText.ShowSearchOptions = False
        Me.bannerText.Size = New System.Drawing.Size(338, 36)
        Me.bannerText.TabIndex = 0
        Me.bannerText.TableSearchResults = Nothing
        Me.bannerText.TableToSearch = Nothing
        '
        'UltraPanel1
        '
        Appearance11.BackColor = System.Drawing.Color.White
        Appearance11.BackColor2 = System.Drawing.Color.White
        Me.UltraPanel1.Appearance = Appearance11
        Me.UltraPanel1.AutoScroll = True
        '
        'UltraPanel1.ClientArea
        '
        Me.UltraPanel1.ClientArea.Controls.Add(Me.picAttachedImage)
        Me.UltraPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraPanel1.Location = New System.Drawing.Point(0, 36)
        Me.UltraPanel1.Name = "UltraPanel1"
        Me.UltraPanel1.Size = New System.Drawing.Size(322, 229)
        Me.UltraPanel1.TabIndex = 2
        '
        'picAttachedImage
        '
        Me.picAttachedImage.AutoSize = True
        Me.picAttachedImage.BorderShadowColor = System.Drawing.Color.Empty
        Me.picAttachedImage.Location = New System.Drawing.Point(0, 0)
        Me.picAttachedImage.Name = "picAttachedImage"
        Me.picAttachedImage.Size = New System.Drawing.Size(266, 134)
        Me.picAttachedImage.TabIndex = 1
        '
        'bannerImage
        '
        Me.bannerImage.BackColor = System.Drawing.SystemColors.Control
        Me.bannerImage.BannerImage = My.Resources.Images.Attach_File_24
        Me.bannerImage.BannerLabelText = "Attached Image"
        Me.bannerImage.Dock = System.Windows.Forms.DockStyle.Top
        Me.bannerImage.InitialSearchText = "Search"
        Me.bannerImage.CustomLinkText = "Next"
        Me.bannerImage.CustomLinkVisible = False
        Me.bannerImage.Location = New System.Drawing.Point(0, 0)
        Me.bannerImage.Name = "bannerImage"
        Me.bannerImage.ShowSearchOptions = False
        Me.bannerImage.Size = New System.Drawing.Size(322, 36)
        Me.bannerImage.TabIndex = 1
        Me.bannerImage.TableSearchResults = Nothing
        Me.bannerImage.TableToSearch = Nothing
        '
        'FrmBillOverlayDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 447)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.amcSubFormDerived)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillOverlayDetail"
        Me.Text = "FrmBillOverlayDetail"
        Me.Controls.SetChildIndex(Me.amcSubFormDerived, 0)
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.UltraTextEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraPanel1.ClientArea.ResumeLayout(False)
        Me.UltraPanel1.ClientArea.PerformLayout()
        Me.UltraPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcSubFormDerived As AddModifyDisplayControl
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents bannerText As GridSearchControl
    Friend WithEvents bannerImage As GridSearchControl
    Friend WithEvents UltraPanel1 As Infragistics.Win.Misc.UltraPanel
    Friend WithEvents picAttachedImage As Infragistics.Win.UltraWinEditors.UltraPictureBox
    Friend WithEvents UltraTextEditor1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
End Class
