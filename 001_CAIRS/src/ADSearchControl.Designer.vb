<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ADSearchControl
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ugrpbxADSearch = New Infragistics.Win.Misc.UltraGroupBox()
        Me.lblSearch = New Infragistics.Win.Misc.UltraLabel()
        Me.picSearch = New System.Windows.Forms.PictureBox()
        Me.ultxtNameFilter = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.ulblNameFilter = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.ugrpbxADSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ugrpbxADSearch.SuspendLayout()
        CType(Me.picSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ultxtNameFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ugrpbxADSearch
        '
        Me.ugrpbxADSearch.CaptionAlignment = Infragistics.Win.Misc.GroupBoxCaptionAlignment.Far
        Me.ugrpbxADSearch.Controls.Add(Me.lblSearch)
        Me.ugrpbxADSearch.Controls.Add(Me.picSearch)
        Me.ugrpbxADSearch.Controls.Add(Me.ultxtNameFilter)
        Me.ugrpbxADSearch.Controls.Add(Me.ulblNameFilter)
        Me.ugrpbxADSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ugrpbxADSearch.HeaderPosition = Infragistics.Win.Misc.GroupBoxHeaderPosition.TopInsideBorder
        Me.ugrpbxADSearch.Location = New System.Drawing.Point(0, 0)
        Me.ugrpbxADSearch.Name = "ugrpbxADSearch"
        Me.ugrpbxADSearch.Size = New System.Drawing.Size(672, 41)
        Me.ugrpbxADSearch.TabIndex = 3
        Me.ugrpbxADSearch.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2003
        '
        'lblSearch
        '
        Appearance1.BackColor = System.Drawing.Color.Transparent
        Appearance1.FontData.Name = "Segoe UI"
        Appearance1.ForeColor = System.Drawing.Color.Navy
        Appearance1.TextHAlignAsString = "Left"
        Appearance1.TextVAlignAsString = "Middle"
        Me.lblSearch.Appearance = Appearance1
        Me.lblSearch.Font = New System.Drawing.Font("Segoe UI", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearch.Location = New System.Drawing.Point(14, 4)
        Me.lblSearch.Name = "lblSearch"
        Me.lblSearch.Size = New System.Drawing.Size(230, 31)
        Me.lblSearch.TabIndex = 5
        Me.lblSearch.Text = "Search Active Directory"
        '
        'picSearch
        '
        Me.picSearch.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picSearch.BackColor = System.Drawing.Color.Transparent
        Me.picSearch.Location = New System.Drawing.Point(630, 12)
        Me.picSearch.Name = "picSearch"
        Me.picSearch.Size = New System.Drawing.Size(16, 16)
        Me.picSearch.TabIndex = 4
        Me.picSearch.TabStop = False
        '
        'ultxtNameFilter
        '
        Me.ultxtNameFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ultxtNameFilter.Location = New System.Drawing.Point(400, 10)
        Me.ultxtNameFilter.Name = "ultxtNameFilter"
        Me.ultxtNameFilter.Size = New System.Drawing.Size(227, 21)
        Me.ultxtNameFilter.TabIndex = 1
        '
        'ulblNameFilter
        '
        Me.ulblNameFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ulblNameFilter.Appearance = Appearance1
        Me.ulblNameFilter.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulblNameFilter.Location = New System.Drawing.Point(289, 8)
        Me.ulblNameFilter.Name = "ulblNameFilter"
        Me.ulblNameFilter.Size = New System.Drawing.Size(105, 23)
        Me.ulblNameFilter.TabIndex = 0
        Me.ulblNameFilter.Text = "Name Filter:"
        '
        'ADSearchControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ugrpbxADSearch)
        Me.Name = "ADSearchControl"
        Me.Size = New System.Drawing.Size(672, 41)
        CType(Me.ugrpbxADSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ugrpbxADSearch.ResumeLayout(False)
        Me.ugrpbxADSearch.PerformLayout()
        CType(Me.picSearch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ultxtNameFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ugrpbxADSearch As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents picSearch As System.Windows.Forms.PictureBox
    Friend WithEvents ultxtNameFilter As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Private WithEvents ulblNameFilter As Infragistics.Win.Misc.UltraLabel
    Private WithEvents lblSearch As Infragistics.Win.Misc.UltraLabel
End Class
