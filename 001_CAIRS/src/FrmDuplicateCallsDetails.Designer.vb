<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmDuplicateCallsDetails
    Inherits FrmGenericEditDetails

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SplitContainerHorizon = New System.Windows.Forms.SplitContainer()
        Me.SplitContainerVertical = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.amcActiveCall = New CAIRS.AddModifyDisplayControl()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainerHorizon.SuspendLayout()
        Me.SplitContainerVertical.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainerHorizon
        '
        Me.SplitContainerHorizon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerHorizon.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerHorizon.Name = "SplitContainerHorizon"
        Me.SplitContainerHorizon.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainerHorizon.Panel1
        '
        Me.SplitContainerHorizon.Panel1.Controls.Add(Me.SplitContainer1)
        Me.SplitContainerHorizon.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        '
        'SplitContainerHorizon.Panel2
        '
        Me.SplitContainerHorizon.Panel2.Controls.Add(Me.SplitContainerVertical)
        Me.SplitContainerHorizon.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SplitContainerHorizon.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SplitContainerHorizon.Size = New System.Drawing.Size(751, 510)
        Me.SplitContainerHorizon.SplitterDistance = 270
        Me.SplitContainerHorizon.TabIndex = 7
        '
        'SplitContainerVertical
        '
        Me.SplitContainerVertical.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainerVertical.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainerVertical.Name = "SplitContainerVertical"
        '
        'SplitContainerVertical.Panel1
        '
        Me.SplitContainerVertical.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'SplitContainerVertical.Panel2
        '
        Me.SplitContainerVertical.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainerVertical.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SplitContainerVertical.Size = New System.Drawing.Size(751, 236)
        Me.SplitContainerVertical.SplitterDistance = 377
        Me.SplitContainerVertical.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.amcActiveCall)
        Me.SplitContainer1.Panel2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.SplitContainer1.Size = New System.Drawing.Size(751, 270)
        Me.SplitContainer1.SplitterDistance = 373
        Me.SplitContainer1.TabIndex = 0
        '
        'amcActiveCall
        '
        Me.amcActiveCall.BackColor = System.Drawing.Color.White
        Me.amcActiveCall.BannerImage = Nothing
        Me.amcActiveCall.BannerLabelText = Nothing
        Me.amcActiveCall.BannerVisible = False
        Me.amcActiveCall.Caption = Nothing
        Me.amcActiveCall.CustomColumnErrorCollection = Nothing
        Me.amcActiveCall.DisplayData = Nothing
        Me.amcActiveCall.DisplayView = Nothing
        Me.amcActiveCall.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcActiveCall.HasChanges = False
        Me.amcActiveCall.Location = New System.Drawing.Point(0, 0)
        Me.amcActiveCall.ModelState = Nothing
        Me.amcActiveCall.Name = "amcActiveCall"
        Me.amcActiveCall.ShowBannerCaption = False
        Me.amcActiveCall.ShowCaption = False
        Me.amcActiveCall.ShowCardView = True
        Me.amcActiveCall.ShowImageSelectorOnByteField = True
        Me.amcActiveCall.Size = New System.Drawing.Size(374, 270)
        Me.amcActiveCall.TabIndex = 1
        Me.amcActiveCall.WorkOrderGUID = New System.Guid("00000000-0000-0000-0000-000000000000")
        Me.amcActiveCall.WorkOrderInfo = Nothing
        Me.amcActiveCall.WorkOrderNumber = Nothing
        '
        'FrmActiveCallsDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(751, 510)
        Me.Controls.Add(Me.SplitContainerHorizon)
        Me.Name = "FrmActiveCallsDetails"
        Me.Text = "FrmActiveCallsDetails"
        Me.Controls.SetChildIndex(Me.SplitContainerHorizon, 0)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainerHorizon.ResumeLayout(False)
        Me.SplitContainerVertical.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainerHorizon As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainerVertical As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents amcActiveCall As CAIRS.AddModifyDisplayControl

End Class
