Imports Infragistics.Win.UltraWinGrid

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_CircuitNameTemplateSelector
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
        Me.grdObjectList = New GridControl()
        Me.SuspendLayout()
        '
        'grdObjectList
        '
        Me.grdObjectList.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdObjectList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdObjectList.Location = New System.Drawing.Point(0, 0)
        Me.grdObjectList.Name = "grdObjectList"
        Me.grdObjectList.SelectTypeEditableRow = SelectType.Default
        Me.grdObjectList.SelectTypeReadOnlyRow = SelectType.Single
        Me.grdObjectList.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdObjectList.Size = New System.Drawing.Size(696, 378)
        Me.grdObjectList.TabIndex = 1
        '
        'frm_CircuitNameTemplateSelector
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 378)
        Me.Controls.Add(Me.grdObjectList)
        Me.Name = "frm_CircuitNameTemplateSelector"
        Me.Text = "Select a circuit name plan to determine the circuit name"
        Me.Controls.SetChildIndex(Me.grdObjectList, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdObjectList As GridControl
End Class
