<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTdmToVoipConversionAssociationsDetails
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.UltraGroupBox1 = New Infragistics.Win.Misc.UltraGroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.GridSearchControl1 = New CAIRS.GridSearchControl()
        Me.grpStatusBar = New Infragistics.Win.Misc.UltraGroupBox()
        Me.spreadSheetStatusBar = New Infragistics.Win.UltraWinStatusBar.UltraStatusBar()
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraGroupBox1.SuspendLayout()
        CType(Me.grpStatusBar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpStatusBar.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGroupBox1
        '
        Me.UltraGroupBox1.Controls.Add(Me.TabControl1)
        Me.UltraGroupBox1.Controls.Add(Me.GridSearchControl1)
        Me.UltraGroupBox1.Controls.Add(Me.grpStatusBar)
        Me.UltraGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGroupBox1.Name = "UltraGroupBox1"
        Me.UltraGroupBox1.Size = New System.Drawing.Size(987, 551)
        Me.UltraGroupBox1.TabIndex = 26
        Me.UltraGroupBox1.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.WindowsXPTaskPane
        '
        'TabControl1
        '
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 53)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(981, 495)
        Me.TabControl1.TabIndex = 27
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = My.Resources.Images.Switch_32
        Me.GridSearchControl1.BannerLabelText = "Associations"
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(3, 17)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.ShowSearchOptions = False
        Me.GridSearchControl1.Size = New System.Drawing.Size(981, 36)
        Me.GridSearchControl1.TabIndex = 13
        '
        'grpStatusBar
        '
        Me.grpStatusBar.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.RoundedSoftBorder
        Me.grpStatusBar.Controls.Add(Me.spreadSheetStatusBar)
        Me.grpStatusBar.Dock = System.Windows.Forms.DockStyle.Top
        Me.grpStatusBar.Location = New System.Drawing.Point(3, 0)
        Me.grpStatusBar.Name = "grpStatusBar"
        Me.grpStatusBar.Size = New System.Drawing.Size(981, 17)
        Me.grpStatusBar.TabIndex = 2
        '
        'spreadSheetStatusBar
        '
        Appearance1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(210, Byte), Integer))
        Appearance1.FontData.Name = "Segoe UI"
        Appearance1.FontData.SizeInPoints = 8.25!
        Me.spreadSheetStatusBar.Appearance = Appearance1
        Me.spreadSheetStatusBar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spreadSheetStatusBar.Location = New System.Drawing.Point(1, 0)
        Me.spreadSheetStatusBar.Name = "spreadSheetStatusBar"
        Me.spreadSheetStatusBar.Size = New System.Drawing.Size(979, 16)
        Me.spreadSheetStatusBar.TabIndex = 0
        Me.spreadSheetStatusBar.Text = "Spreadsheet Data Is Loaded"
        Me.spreadSheetStatusBar.ViewStyle = Infragistics.Win.UltraWinStatusBar.ViewStyle.RoundedFlat
        '
        'FrmTdmToVoipConversionAssociationsDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(987, 574)
        Me.Controls.Add(Me.UltraGroupBox1)
        Me.Name = "FrmTdmToVoipConversionAssociationsDetails"
        Me.Text = "FrmTdmToVoipConversionAssociationsDetails"
        Me.Controls.SetChildIndex(Me.UltraGroupBox1, 0)
        CType(Me.UltraGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraGroupBox1.ResumeLayout(False)
        CType(Me.grpStatusBar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpStatusBar.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGroupBox1 As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents GridSearchControl1 As GridSearchControl
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents grpStatusBar As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents spreadSheetStatusBar As Infragistics.Win.UltraWinStatusBar.UltraStatusBar
End Class
