<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FileAttachmentControl
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.mnuFileAttachment = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.subMenuFileAttachmentOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.subMenuFileAttachmentSaveTargetAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.subMenuFileAttachmentSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.subMenuFileAttachmentDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlMain = New Infragistics.Win.Misc.UltraGroupBox()
        Me.mnuFileAttachment.SuspendLayout()
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'mnuFileAttachment
        '
        Me.mnuFileAttachment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.subMenuFileAttachmentOpen, Me.subMenuFileAttachmentSaveTargetAs, Me.subMenuFileAttachmentSeparator, Me.subMenuFileAttachmentDelete})
        Me.mnuFileAttachment.Name = "ContextMenuStrip1"
        Me.mnuFileAttachment.Size = New System.Drawing.Size(181, 76)
        '
        'subMenuFileAttachmentOpen
        '
        Me.subMenuFileAttachmentOpen.Name = "subMenuFileAttachmentOpen"
        Me.subMenuFileAttachmentOpen.Size = New System.Drawing.Size(180, 22)
        Me.subMenuFileAttachmentOpen.Text = "&Open"
        '
        'subMenuFileAttachmentSaveTargetAs
        '
        Me.subMenuFileAttachmentSaveTargetAs.Name = "subMenuFileAttachmentSaveTargetAs"
        Me.subMenuFileAttachmentSaveTargetAs.Size = New System.Drawing.Size(180, 22)
        Me.subMenuFileAttachmentSaveTargetAs.Text = "Save Target &As . . ."
        '
        'subMenuFileAttachmentSeparator
        '
        Me.subMenuFileAttachmentSeparator.Name = "subMenuFileAttachmentSeparator"
        Me.subMenuFileAttachmentSeparator.Size = New System.Drawing.Size(177, 6)
        '
        'subMenuFileAttachmentDelete
        '
        Me.subMenuFileAttachmentDelete.Name = "subMenuFileAttachmentDelete"
        Me.subMenuFileAttachmentDelete.Size = New System.Drawing.Size(180, 22)
        Me.subMenuFileAttachmentDelete.Text = "&Delete"
        '
        'pnlMain
        '
        Me.pnlMain.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rectangle
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.Size = New System.Drawing.Size(447, 31)
        Me.pnlMain.TabIndex = 1
        Me.pnlMain.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'FileAttachmentControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlMain)
        Me.Name = "FileAttachmentControl"
        Me.Size = New System.Drawing.Size(447, 31)
        Me.mnuFileAttachment.ResumeLayout(False)
        CType(Me.pnlMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents mnuFileAttachment As ContextMenuStrip
    Friend WithEvents subMenuFileAttachmentOpen As ToolStripMenuItem
    Friend WithEvents subMenuFileAttachmentSaveTargetAs As ToolStripMenuItem
    Friend WithEvents subMenuFileAttachmentSeparator As ToolStripSeparator
    Friend WithEvents subMenuFileAttachmentDelete As ToolStripMenuItem
#Disable Warning IDE1006 ' Naming Styles
    Friend WithEvents pnlMain As Infragistics.Win.Misc.UltraGroupBox
#Enable Warning IDE1006 ' Naming Styles
End Class
