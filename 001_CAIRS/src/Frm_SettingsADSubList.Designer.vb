<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Frm_SettingsADSubList
    Inherits System.Windows.Forms.Form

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
        Me.GridSearchControl1 = New GridSearchControl()
        Me.grdADSubList = New GridControl()
        Me.SuspendLayout()
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Active Directory List"
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(676, 35)
        Me.GridSearchControl1.TabIndex = 0
        '
        'grdADSubList
        '
        Me.grdADSubList.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdADSubList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdADSubList.Location = New System.Drawing.Point(0, 35)
        Me.grdADSubList.Name = "grdADSubList"
        Me.grdADSubList.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdADSubList.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdADSubList.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdADSubList.Size = New System.Drawing.Size(676, 491)
        Me.grdADSubList.TabIndex = 1
        '
        'Frm_SettingsADSubList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(676, 526)
        Me.Controls.Add(Me.grdADSubList)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.Name = "Frm_SettingsADSubList"
        Me.Text = "Active Directory List"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As GridSearchControl
    Friend WithEvents grdADSubList As CAIRS.GridControl
End Class
