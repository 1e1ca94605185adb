<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ButtonPropertiesDisplayNew
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
            InternalDispose()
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
        Me.pnlEmpty = New System.Windows.Forms.Panel()
        Me.lklAddCpuGroup = New System.Windows.Forms.LinkLabel()
        Me.lklAddIntercom = New System.Windows.Forms.LinkLabel()
        Me.lklAddFeature = New System.Windows.Forms.LinkLabel()
        Me.lklAddNumber = New System.Windows.Forms.LinkLabel()
        Me.amcDisplay = New CAIRS.AddModifyDisplayControl()
        Me.lklClear = New System.Windows.Forms.LinkLabel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.amcButtonControl = New CAIRS.AddModifyDisplayControl()
        Me.pnlDisplay = New System.Windows.Forms.Panel()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.pnlNewItem = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.pnlEmpty.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.pnlDisplay.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnlNewItem.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlEmpty
        '
        Me.pnlEmpty.Controls.Add(Me.lklAddCpuGroup)
        Me.pnlEmpty.Controls.Add(Me.lklAddIntercom)
        Me.pnlEmpty.Controls.Add(Me.lklAddFeature)
        Me.pnlEmpty.Controls.Add(Me.lklAddNumber)
        Me.pnlEmpty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlEmpty.Location = New System.Drawing.Point(0, 0)
        Me.pnlEmpty.Name = "pnlEmpty"
        Me.pnlEmpty.Size = New System.Drawing.Size(212, 267)
        Me.pnlEmpty.TabIndex = 0
        '
        'lklAddCpuGroup
        '
        Me.lklAddCpuGroup.Image = My.Resources.Images.Call_Pickup_Add_16
        Me.lklAddCpuGroup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lklAddCpuGroup.Location = New System.Drawing.Point(25, 84)
        Me.lklAddCpuGroup.Name = "lklAddCpuGroup"
        Me.lklAddCpuGroup.Size = New System.Drawing.Size(133, 13)
        Me.lklAddCpuGroup.TabIndex = 10
        Me.lklAddCpuGroup.TabStop = True
        Me.lklAddCpuGroup.Text = "Add Call Pickup Group"
        Me.lklAddCpuGroup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lklAddIntercom
        '
        Me.lklAddIntercom.Image = My.Resources.Images.Intercom_Add_16
        Me.lklAddIntercom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lklAddIntercom.Location = New System.Drawing.Point(25, 62)
        Me.lklAddIntercom.Name = "lklAddIntercom"
        Me.lklAddIntercom.Size = New System.Drawing.Size(122, 13)
        Me.lklAddIntercom.TabIndex = 9
        Me.lklAddIntercom.TabStop = True
        Me.lklAddIntercom.Text = "Add Intercom Group"
        Me.lklAddIntercom.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lklAddFeature
        '
        Me.lklAddFeature.Image = My.Resources.Images.Add_Feature_16
        Me.lklAddFeature.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lklAddFeature.Location = New System.Drawing.Point(25, 41)
        Me.lklAddFeature.Name = "lklAddFeature"
        Me.lklAddFeature.Size = New System.Drawing.Size(86, 13)
        Me.lklAddFeature.TabIndex = 8
        Me.lklAddFeature.TabStop = True
        Me.lklAddFeature.Text = "Add Feature"
        Me.lklAddFeature.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lklAddNumber
        '
        Me.lklAddNumber.Image = My.Resources.Images.Add_Telephone_number_16
        Me.lklAddNumber.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lklAddNumber.Location = New System.Drawing.Point(25, 21)
        Me.lklAddNumber.Name = "lklAddNumber"
        Me.lklAddNumber.Size = New System.Drawing.Size(87, 13)
        Me.lklAddNumber.TabIndex = 7
        Me.lklAddNumber.TabStop = True
        Me.lklAddNumber.Text = "Add Number"
        Me.lklAddNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'amcDisplay
        '
        Me.amcDisplay.AutoScroll = True
        Me.amcDisplay.BackColor = System.Drawing.Color.White
        Me.amcDisplay.BannerImage = Nothing
        Me.amcDisplay.BannerLabelText = Nothing
        Me.amcDisplay.BannerVisible = False
        Me.amcDisplay.Caption = Nothing
        Me.amcDisplay.DefaultCustomDisplayDataset = Nothing
        Me.amcDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcDisplay.DontRetrieveDropDown = Nothing
        Me.amcDisplay.IsValidateParticularFields = False
        Me.amcDisplay.Location = New System.Drawing.Point(0, 0)
        Me.amcDisplay.LstLimitFieldVisibility = Nothing
        Me.amcDisplay.ModelState = Nothing
        Me.amcDisplay.Name = "amcDisplay"
        Me.amcDisplay.ShowBannerCaption = False
        Me.amcDisplay.ShowCaption = True
        Me.amcDisplay.ShowCardView = True
        Me.amcDisplay.ShowImageSelectorOnByteField = True
        Me.amcDisplay.Size = New System.Drawing.Size(212, 267)
        Me.amcDisplay.SuspendDisplayCustomizationChangeSaving = False
        Me.amcDisplay.TabIndex = 0
        '
        'lklClear
        '
        Me.lklClear.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lklClear.AutoSize = True
        Me.lklClear.Location = New System.Drawing.Point(136, 7)
        Me.lklClear.Name = "lklClear"
        Me.lklClear.Size = New System.Drawing.Size(72, 13)
        Me.lklClear.TabIndex = 1
        Me.lklClear.TabStop = True
        Me.lklClear.Text = "Delete Button"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.Panel3)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.pnlDisplay)
        Me.SplitContainer2.Size = New System.Drawing.Size(350, 299)
        Me.SplitContainer2.SplitterDistance = 135
        Me.SplitContainer2.SplitterWidth = 1
        Me.SplitContainer2.TabIndex = 2
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.amcButtonControl)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(135, 299)
        Me.Panel3.TabIndex = 0
        '
        'amcButtonControl
        '
        Me.amcButtonControl.BackColor = System.Drawing.Color.White
        Me.amcButtonControl.BannerImage = Nothing
        Me.amcButtonControl.BannerLabelText = Nothing
        Me.amcButtonControl.BannerVisible = False
        Me.amcButtonControl.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.amcButtonControl.Caption = Nothing
        Me.amcButtonControl.DefaultCustomDisplayDataset = Nothing
        Me.amcButtonControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcButtonControl.DontRetrieveDropDown = Nothing
        Me.amcButtonControl.IsValidateParticularFields = False
        Me.amcButtonControl.Location = New System.Drawing.Point(0, 0)
        Me.amcButtonControl.LstLimitFieldVisibility = Nothing
        Me.amcButtonControl.ModelState = Nothing
        Me.amcButtonControl.Name = "amcButtonControl"
        Me.amcButtonControl.ShowBannerCaption = False
        Me.amcButtonControl.ShowCaption = False
        Me.amcButtonControl.ShowCardView = True
        Me.amcButtonControl.ShowImageSelectorOnByteField = True
        Me.amcButtonControl.Size = New System.Drawing.Size(135, 299)
        Me.amcButtonControl.SuspendDisplayCustomizationChangeSaving = False
        Me.amcButtonControl.TabIndex = 0
        '
        'pnlDisplay
        '
        Me.pnlDisplay.Controls.Add(Me.SplitContainer1)
        Me.pnlDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDisplay.Location = New System.Drawing.Point(0, 0)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(214, 299)
        Me.pnlDisplay.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.Panel2)
        Me.SplitContainer1.Size = New System.Drawing.Size(214, 299)
        Me.SplitContainer1.SplitterDistance = 269
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.amcDisplay)
        Me.Panel1.Controls.Add(Me.pnlNewItem)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(214, 269)
        Me.Panel1.TabIndex = 0
        '
        'pnlNewItem
        '
        Me.pnlNewItem.Controls.Add(Me.pnlEmpty)
        Me.pnlNewItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlNewItem.Location = New System.Drawing.Point(0, 0)
        Me.pnlNewItem.Name = "pnlNewItem"
        Me.pnlNewItem.Size = New System.Drawing.Size(212, 267)
        Me.pnlNewItem.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.lklClear)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(214, 29)
        Me.Panel2.TabIndex = 0
        '
        'ButtonPropertiesDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.SplitContainer2)
        Me.Name = "ButtonPropertiesDisplay"
        Me.Size = New System.Drawing.Size(350, 299)
        Me.pnlEmpty.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.pnlDisplay.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.pnlNewItem.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlEmpty As System.Windows.Forms.Panel
    Friend WithEvents amcDisplay As CAIRS.AddModifyDisplayControl
    Friend WithEvents lklAddCpuGroup As System.Windows.Forms.LinkLabel
    Friend WithEvents lklAddIntercom As System.Windows.Forms.LinkLabel
    Friend WithEvents lklAddFeature As System.Windows.Forms.LinkLabel
    Friend WithEvents lklAddNumber As System.Windows.Forms.LinkLabel
    Friend WithEvents lklClear As System.Windows.Forms.LinkLabel
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlNewItem As System.Windows.Forms.Panel
    Friend WithEvents pnlDisplay As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents amcButtonControl As AddModifyDisplayControl
End Class
