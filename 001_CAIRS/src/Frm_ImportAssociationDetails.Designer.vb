<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_ImportAssociationDetails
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.amcDefaultValues = New CAIRS.AddModifyDisplayControl()
        Me.SplitContainer_Inner = New System.Windows.Forms.SplitContainer()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SplitContainer_Root = New System.Windows.Forms.SplitContainer()
        Me.amcDependency = New CAIRS.AddModifyDisplayControl()
        Me.SplitContainer_Inner.Panel1.SuspendLayout()
        Me.SplitContainer_Inner.Panel2.SuspendLayout()
        Me.SplitContainer_Inner.SuspendLayout()
        Me.SplitContainer_Root.Panel1.SuspendLayout()
        Me.SplitContainer_Root.Panel2.SuspendLayout()
        Me.SplitContainer_Root.SuspendLayout()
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
        Me.amcSubFormDerived.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcSubFormDerived.DontRetrieveDropDown = Nothing
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 0)
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowBannerCaption = False
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.ShowImageSelectorOnByteField = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(510, 587)
        Me.amcSubFormDerived.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label1.Location = New System.Drawing.Point(0, 574)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Default Values"
        '
        'amcDefaultValues
        '
        Me.amcDefaultValues.BackColor = System.Drawing.Color.Silver
        Me.amcDefaultValues.BannerImage = Nothing
        Me.amcDefaultValues.BannerLabelText = Nothing
        Me.amcDefaultValues.BannerVisible = False
        Me.amcDefaultValues.Caption = Nothing
        Me.amcDefaultValues.DefaultCustomDisplayDataset = Nothing
        Me.amcDefaultValues.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcDefaultValues.DontRetrieveDropDown = Nothing
        Me.amcDefaultValues.Location = New System.Drawing.Point(0, 0)
        Me.amcDefaultValues.ModelState = Nothing
        Me.amcDefaultValues.Name = "amcDefaultValues"
        Me.amcDefaultValues.ShowBannerCaption = False
        Me.amcDefaultValues.ShowCaption = True
        Me.amcDefaultValues.ShowCardView = True
        Me.amcDefaultValues.ShowImageSelectorOnByteField = True
        Me.amcDefaultValues.Size = New System.Drawing.Size(577, 587)
        Me.amcDefaultValues.TabIndex = 12
        '
        'SplitContainer_Inner
        '
        Me.SplitContainer_Inner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_Inner.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_Inner.Name = "SplitContainer_Inner"
        '
        'SplitContainer_Inner.Panel1
        '
        Me.SplitContainer_Inner.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer_Inner.Panel1.Controls.Add(Me.amcSubFormDerived)
        '
        'SplitContainer_Inner.Panel2
        '
        Me.SplitContainer_Inner.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer_Inner.Panel2.Controls.Add(Me.amcDefaultValues)
        Me.SplitContainer_Inner.Size = New System.Drawing.Size(1091, 587)
        Me.SplitContainer_Inner.SplitterDistance = 510
        Me.SplitContainer_Inner.TabIndex = 13
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Location = New System.Drawing.Point(0, 574)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(158, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "External source field association"
        '
        'SplitContainer_Root
        '
        Me.SplitContainer_Root.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer_Root.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer_Root.Name = "SplitContainer_Root"
        Me.SplitContainer_Root.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer_Root.Panel1
        '
        Me.SplitContainer_Root.Panel1.Controls.Add(Me.amcDependency)
        '
        'SplitContainer_Root.Panel2
        '
        Me.SplitContainer_Root.Panel2.Controls.Add(Me.SplitContainer_Inner)
        Me.SplitContainer_Root.Size = New System.Drawing.Size(1091, 691)
        Me.SplitContainer_Root.SplitterDistance = 100
        Me.SplitContainer_Root.TabIndex = 14
        '
        'amcDependency
        '
        Me.amcDependency.BackColor = System.Drawing.Color.Silver
        Me.amcDependency.BannerImage = Nothing
        Me.amcDependency.BannerLabelText = Nothing
        Me.amcDependency.BannerVisible = False
        Me.amcDependency.Caption = Nothing
        Me.amcDependency.DefaultCustomDisplayDataset = Nothing
        Me.amcDependency.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcDependency.DontRetrieveDropDown = Nothing
        Me.amcDependency.Location = New System.Drawing.Point(0, 0)
        Me.amcDependency.ModelState = Nothing
        Me.amcDependency.Name = "amcDependency"
        Me.amcDependency.ShowBannerCaption = False
        Me.amcDependency.ShowCaption = True
        Me.amcDependency.ShowCardView = True
        Me.amcDependency.ShowImageSelectorOnByteField = True
        Me.amcDependency.Size = New System.Drawing.Size(1091, 100)
        Me.amcDependency.TabIndex = 13
        '
        'Frm_ImportAssociationDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1091, 691)
        Me.Controls.Add(Me.SplitContainer_Root)
        Me.Name = "Frm_ImportAssociationDetails"
        Me.Controls.SetChildIndex(Me.SplitContainer_Root, 0)
        Me.SplitContainer_Inner.Panel1.ResumeLayout(False)
        Me.SplitContainer_Inner.Panel1.PerformLayout()
        Me.SplitContainer_Inner.Panel2.ResumeLayout(False)
        Me.SplitContainer_Inner.Panel2.PerformLayout()
        Me.SplitContainer_Inner.ResumeLayout(False)
        Me.SplitContainer_Root.Panel1.ResumeLayout(False)
        Me.SplitContainer_Root.Panel2.ResumeLayout(False)
        Me.SplitContainer_Root.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcSubFormDerived As CAIRS.AddModifyDisplayControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents amcDefaultValues As CAIRS.AddModifyDisplayControl
    Friend WithEvents SplitContainer_Inner As System.Windows.Forms.SplitContainer
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents SplitContainer_Root As System.Windows.Forms.SplitContainer
    Friend WithEvents amcDependency As CAIRS.AddModifyDisplayControl
End Class
