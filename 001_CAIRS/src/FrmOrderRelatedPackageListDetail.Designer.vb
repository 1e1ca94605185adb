<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOrderRelatedPackageListDetail
    Inherits FrmGenericListDetails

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
        Me.grdPackages = New GridControl()
        Me.amcFields = New AddModifyDisplayControl()
        Me.srchFields = New GridSearchControl()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdPackages
        '
        Me.grdPackages.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPackages.GridDataset = Nothing
        Me.grdPackages.Location = New System.Drawing.Point(0, 0)
        Me.grdPackages.Name = "grdPackages"
        Me.grdPackages.Size = New System.Drawing.Size(821, 213)
        Me.grdPackages.TabIndex = 2
        '
        'amcFields
        '
        Me.amcFields.BackColor = System.Drawing.Color.White
        Me.amcFields.Caption = Nothing
        Me.amcFields.DisplayData = Nothing
        Me.amcFields.DisplayView = Nothing
        Me.amcFields.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcFields.Location = New System.Drawing.Point(0, 38)
        Me.amcFields.ModelState = Nothing
        Me.amcFields.Name = "amcFields"
        Me.amcFields.ShowBannerCaption = False
        Me.amcFields.ShowCaption = False
        Me.amcFields.ShowCardView = True
        Me.amcFields.Size = New System.Drawing.Size(821, 242)
        Me.amcFields.TabIndex = 3
        Me.amcFields.WorkOrderGUID = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.amcFields.WorkOrderInfo = Nothing
        Me.amcFields.WorkOrderNumber = Nothing
        '
        'srchFields
        '
        Me.srchFields.BackColor = System.Drawing.SystemColors.Control
        Me.srchFields.BannerImage = My.Resources.Images.WOPR_Scripts_24
        Me.srchFields.BannerLabelText = "Package Fields"
        Me.srchFields.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchFields.InitialSearchText = "Search"
        Me.srchFields.CustomLinkText = "Next"
        Me.srchFields.CustomLinkVisible = False
        Me.srchFields.Location = New System.Drawing.Point(0, 0)
        Me.srchFields.Name = "srchFields"
        Me.srchFields.ShowSearchOptions = False
        Me.srchFields.Size = New System.Drawing.Size(821, 38)
        Me.srchFields.TabIndex = 4
        Me.srchFields.TableSearchResults = Nothing
        Me.srchFields.TableToSearch = Nothing
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 35)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grdPackages)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.amcFields)
        Me.SplitContainer1.Panel2.Controls.Add(Me.srchFields)
        Me.SplitContainer1.Size = New System.Drawing.Size(821, 497)
        Me.SplitContainer1.SplitterDistance = 213
        Me.SplitContainer1.TabIndex = 5
        '
        'FrmProjectPackages
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(821, 532)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "FrmProjectPackages"
        Me.Text = "FrmProjectPackages"
        Me.Controls.SetChildIndex(Me.SplitContainer1, 0)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdPackages As GridControl
    Friend WithEvents amcFields As AddModifyDisplayControl
    Friend WithEvents srchFields As GridSearchControl
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
End Class
