Partial Class WizardTemplate
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then components.Dispose()
        End If
        MyBase.Dispose(disposing)

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents LineTop As ThreeDLine
    Friend WithEvents ButtonPanel As System.Windows.Forms.Panel
    Friend WithEvents btnFinish As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents Headerpanel As System.Windows.Forms.Panel
    Friend WithEvents ThreeDLineTop As ThreeDLine
    Friend WithEvents SubHeaderCaption As System.Windows.Forms.Label
    Friend WithEvents HeaderCaption As System.Windows.Forms.Label
    Friend WithEvents ThreeDLineBottom As ThreeDLine

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ButtonPanel = New System.Windows.Forms.Panel
        Me.btnPrevious = New System.Windows.Forms.Button
        Me.btnNext = New System.Windows.Forms.Button
        Me.btnFinish = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.ThreeDLineBottom = New ThreeDLine
        Me.Headerpanel = New System.Windows.Forms.Panel
        Me.ThreeDLineTop = New ThreeDLine
        Me.SubHeaderCaption = New System.Windows.Forms.Label
        Me.HeaderCaption = New System.Windows.Forms.Label
        Me.ButtonPanel.SuspendLayout()
        Me.Headerpanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonPanel
        '
        Me.ButtonPanel.Controls.Add(Me.btnPrevious)
        Me.ButtonPanel.Controls.Add(Me.btnNext)
        Me.ButtonPanel.Controls.Add(Me.btnFinish)
        Me.ButtonPanel.Controls.Add(Me.btnCancel)
        Me.ButtonPanel.Controls.Add(Me.ThreeDLineBottom)
        Me.ButtonPanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ButtonPanel.Location = New System.Drawing.Point(0, 216)
        Me.ButtonPanel.Name = "ButtonPanel"
        Me.ButtonPanel.Size = New System.Drawing.Size(472, 40)
        Me.ButtonPanel.TabIndex = 2
        '
        'btnPrevious
        '
        Me.btnPrevious.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPrevious.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnPrevious.Location = New System.Drawing.Point(224, 8)
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Size = New System.Drawing.Size(75, 24)
        Me.btnPrevious.TabIndex = 1
        Me.btnPrevious.Text = "&Previous"
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnNext.Location = New System.Drawing.Point(304, 8)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 24)
        Me.btnNext.TabIndex = 0
        Me.btnNext.Text = "&Next"
        '
        'btnFinish
        '
        Me.btnFinish.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFinish.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnFinish.Location = New System.Drawing.Point(384, 8)
        Me.btnFinish.Name = "btnFinish"
        Me.btnFinish.Size = New System.Drawing.Size(75, 24)
        Me.btnFinish.TabIndex = 7
        Me.btnFinish.Text = "&Finish"
        '
        'btnCancel
        '
        Me.btnCancel.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnCancel.Location = New System.Drawing.Point(8, 8)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Text = "&Cancel"
        '
        'ThreeDLineBottom
        '
        Me.ThreeDLineBottom.BackColor = System.Drawing.SystemColors.Control
        Me.ThreeDLineBottom.Dock = System.Windows.Forms.DockStyle.Top
        Me.ThreeDLineBottom.HeaderText = ""
        Me.ThreeDLineBottom.LineStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ThreeDLineBottom.Location = New System.Drawing.Point(0, 0)
        Me.ThreeDLineBottom.Name = "ThreeDLineBottom"
        Me.ThreeDLineBottom.Size = New System.Drawing.Size(472, 12)
        Me.ThreeDLineBottom.Spacing = 0
        Me.ThreeDLineBottom.TabIndex = 4
        '
        'Headerpanel
        '
        Me.Headerpanel.BackColor = System.Drawing.Color.White
        Me.Headerpanel.Controls.Add(Me.ThreeDLineTop)
        Me.Headerpanel.Controls.Add(Me.SubHeaderCaption)
        Me.Headerpanel.Controls.Add(Me.HeaderCaption)
        Me.Headerpanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerpanel.Location = New System.Drawing.Point(0, 0)
        Me.Headerpanel.Name = "Headerpanel"
        Me.Headerpanel.Size = New System.Drawing.Size(472, 56)
        Me.Headerpanel.TabIndex = 3
        Me.Headerpanel.Visible = False
        '
        'ThreeDLineTop
        '
        Me.ThreeDLineTop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ThreeDLineTop.HeaderText = ""
        Me.ThreeDLineTop.LineStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.ThreeDLineTop.Location = New System.Drawing.Point(0, 54)
        Me.ThreeDLineTop.Name = "ThreeDLineTop"
        Me.ThreeDLineTop.Size = New System.Drawing.Size(472, 2)
        Me.ThreeDLineTop.Spacing = 0
        Me.ThreeDLineTop.TabIndex = 3
        '
        'SubHeaderCaption
        '
        Me.SubHeaderCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SubHeaderCaption.AutoSize = True
        Me.SubHeaderCaption.BackColor = System.Drawing.Color.Transparent
        Me.SubHeaderCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SubHeaderCaption.Location = New System.Drawing.Point(32, 32)
        Me.SubHeaderCaption.Name = "SubHeaderCaption"
        Me.SubHeaderCaption.Size = New System.Drawing.Size(0, 13)
        Me.SubHeaderCaption.TabIndex = 1
        '
        'HeaderCaption
        '
        Me.HeaderCaption.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HeaderCaption.AutoSize = True
        Me.HeaderCaption.BackColor = System.Drawing.Color.Transparent
        Me.HeaderCaption.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HeaderCaption.Location = New System.Drawing.Point(8, 8)
        Me.HeaderCaption.Name = "HeaderCaption"
        Me.HeaderCaption.Size = New System.Drawing.Size(0, 16)
        Me.HeaderCaption.TabIndex = 0
        '
        'WizardTemplate
        '
        Me.Controls.Add(Me.ButtonPanel)
        Me.Controls.Add(Me.Headerpanel)
        Me.Name = "WizardTemplate"
        Me.Size = New System.Drawing.Size(472, 256)
        Me.ButtonPanel.ResumeLayout(False)
        Me.Headerpanel.ResumeLayout(False)
        Me.Headerpanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
