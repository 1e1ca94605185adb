<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SelectOptionalWorkCenters
    Inherits CAIRSMainFormBase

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
        Me.WorkCenterCheckList = New System.Windows.Forms.CheckedListBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnActivate = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'WorkCenterCheckList
        '
        Me.WorkCenterCheckList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WorkCenterCheckList.CheckOnClick = True
        Me.WorkCenterCheckList.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.WorkCenterCheckList.FormattingEnabled = True
        Me.WorkCenterCheckList.IntegralHeight = False
        Me.WorkCenterCheckList.Location = New System.Drawing.Point(0, 26)
        Me.WorkCenterCheckList.Margin = New System.Windows.Forms.Padding(2)
        Me.WorkCenterCheckList.Name = "WorkCenterCheckList"
        Me.WorkCenterCheckList.Size = New System.Drawing.Size(765, 376)
        Me.WorkCenterCheckList.TabIndex = 2
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(617, 409)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(136, 33)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Cancel Changes"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnActivate
        '
        Me.btnActivate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnActivate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnActivate.Location = New System.Drawing.Point(431, 409)
        Me.btnActivate.Margin = New System.Windows.Forms.Padding(2)
        Me.btnActivate.Name = "btnActivate"
        Me.btnActivate.Size = New System.Drawing.Size(182, 33)
        Me.btnActivate.TabIndex = 4
        Me.btnActivate.Text = "Activate Selected Centers"
        Me.btnActivate.UseVisualStyleBackColor = True
        '
        'Frm_SelectOptionalWorkCenters
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ClientSize = New System.Drawing.Size(764, 453)
        Me.Controls.Add(Me.btnActivate)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.WorkCenterCheckList)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "Frm_SelectOptionalWorkCenters"
        Me.Text = "Select Optional Work Centers"
        Me.Controls.SetChildIndex(Me.WorkCenterCheckList, 0)
        Me.Controls.SetChildIndex(Me.btnCancel, 0)
        Me.Controls.SetChildIndex(Me.btnActivate, 0)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents WorkCenterCheckList As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnActivate As System.Windows.Forms.Button
End Class
