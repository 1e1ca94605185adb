<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlWorkOrderNotes
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.NoteManagerControl1 = New Unique.CAIRS.UI.NoteManagerControl()
        Me.SuspendLayout()
        '
        'NoteManagerControl1
        '
        Me.NoteManagerControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.NoteManagerControl1.ItemsSource = Nothing
        Me.NoteManagerControl1.Location = New System.Drawing.Point(0, 0)
        Me.NoteManagerControl1.Name = "NoteManagerControl1"
        Me.NoteManagerControl1.Size = New System.Drawing.Size(339, 279)
        Me.NoteManagerControl1.TabIndex = 1
        '
        'ctlWorkOrderNotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.Controls.Add(Me.NoteManagerControl1)
        Me.Name = "ctlWorkOrderNotes"
        Me.Size = New System.Drawing.Size(339, 279)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NoteManagerControl1 As Unique.CAIRS.UI.NoteManagerControl

End Class
