<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmOTWorkCenterDetail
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
        Me.amcWorkCenterDetail = New Unique.CAIRS.UI.UICore.Controls.CoreEditor
        Me.SuspendLayout()
        '
        'amcWorkCenterDetail
        '
        Me.amcWorkCenterDetail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcWorkCenterDetail.Location = New System.Drawing.Point(0, 0)
        Me.amcWorkCenterDetail.Name = "amcWorkCenterDetail"
        Me.amcWorkCenterDetail.ShowStatusBar = False
        Me.amcWorkCenterDetail.Size = New System.Drawing.Size(518, 284)
        Me.amcWorkCenterDetail.TabIndex = 27
        '
        'FrmOTWorkCenterDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 307)
        Me.Controls.Add(Me.amcWorkCenterDetail)
        Me.Name = "FrmOTWorkCenterDetail"
        Me.Text = "Work Center Detail"
        Me.Controls.SetChildIndex(Me.amcWorkCenterDetail, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcWorkCenterDetail As Unique.CAIRS.UI.UICore.Controls.CoreEditor
End Class
