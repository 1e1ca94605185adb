Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinExplorerBar
Imports System.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmImportCoreData
    Inherits CAIRS.CAIRSMenuForm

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmImportCoreData))
        Me.GridSearchControl1 = New CAIRS.GridSearchControl
        Me.cbxImportOpt = New System.Windows.Forms.ComboBox
        Me.DatabaseTextBox = New System.Windows.Forms.TextBox
        Me.btnImport = New Infragistics.Win.Misc.UltraButton
        Me.btnSelectImportFile = New Infragistics.Win.Misc.UltraButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.uGrid = New CAIRS.UniqueUltraGrid(Me.components)
        Me.FrmImportSetDevices_Fill_Panel = New System.Windows.Forms.Panel
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.GridSearchControl1.SuspendLayout()
        CType(Me.uGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FrmImportSetDevices_Fill_Panel.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BackColor = System.Drawing.SystemColors.Control
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Import Core Data"
        Me.GridSearchControl1.Controls.Add(Me.btnSelectImportFile)
        Me.GridSearchControl1.Controls.Add(Me.btnImport)
        Me.GridSearchControl1.Controls.Add(Me.DatabaseTextBox)
        Me.GridSearchControl1.Controls.Add(Me.cbxImportOpt)
        Me.GridSearchControl1.CustomLinkText = "Next"
        Me.GridSearchControl1.CustomLinkVisible = False
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearchControl1.Margin = New System.Windows.Forms.Padding(0)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.ShowSearchOptions = False
        Me.GridSearchControl1.Size = New System.Drawing.Size(709, 35)
        Me.GridSearchControl1.TabIndex = 8
        '
        'cbxImportOpt
        '
        Me.cbxImportOpt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxImportOpt.FormattingEnabled = True
        Me.cbxImportOpt.Location = New System.Drawing.Point(149, 10)
        Me.cbxImportOpt.Name = "cbxImportOpt"
        Me.cbxImportOpt.Size = New System.Drawing.Size(133, 21)
        Me.cbxImportOpt.TabIndex = 5
        '
        'DatabaseTextBox
        '
        Me.DatabaseTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DatabaseTextBox.Location = New System.Drawing.Point(288, 10)
        Me.DatabaseTextBox.Name = "DatabaseTextBox"
        Me.DatabaseTextBox.ReadOnly = True
        Me.DatabaseTextBox.Size = New System.Drawing.Size(203, 20)
        Me.DatabaseTextBox.TabIndex = 1
        '
        'btnImport
        '
        Me.btnImport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnImport.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btnImport.Enabled = False
        Me.btnImport.Location = New System.Drawing.Point(628, 7)
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Size = New System.Drawing.Size(75, 23)
        Me.btnImport.TabIndex = 3
        Me.btnImport.Text = "&Import"
        '
        'btnSelectImportFile
        '
        Me.btnSelectImportFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSelectImportFile.ButtonStyle = Infragistics.Win.UIElementButtonStyle.VisualStudio2005Button
        Me.btnSelectImportFile.Location = New System.Drawing.Point(497, 7)
        Me.btnSelectImportFile.Name = "btnSelectImportFile"
        Me.btnSelectImportFile.Size = New System.Drawing.Size(116, 23)
        Me.btnSelectImportFile.TabIndex = 6
        Me.btnSelectImportFile.Text = "&Select Import File ..."
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Cairs Update 16.gif")
        '
        'uGrid
        '
        Me.uGrid.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Me.uGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uGrid.Location = New System.Drawing.Point(0, 0)
        Me.uGrid.Margin = New System.Windows.Forms.Padding(0)
        Me.uGrid.Name = "uGrid"
        Me.uGrid.Size = New System.Drawing.Size(709, 492)
        Me.uGrid.TabIndex = 0
        Me.uGrid.Text = "UltraGrid1"
        '
        'FrmImportSetDevices_Fill_Panel
        '
        Me.FrmImportSetDevices_Fill_Panel.Controls.Add(Me.uGrid)
        Me.FrmImportSetDevices_Fill_Panel.Cursor = System.Windows.Forms.Cursors.Default
        Me.FrmImportSetDevices_Fill_Panel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FrmImportSetDevices_Fill_Panel.Location = New System.Drawing.Point(0, 35)
        Me.FrmImportSetDevices_Fill_Panel.Margin = New System.Windows.Forms.Padding(0)
        Me.FrmImportSetDevices_Fill_Panel.Name = "FrmImportSetDevices_Fill_Panel"
        Me.FrmImportSetDevices_Fill_Panel.Size = New System.Drawing.Size(709, 492)
        Me.FrmImportSetDevices_Fill_Panel.TabIndex = 7
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.GridSearchControl1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.FrmImportSetDevices_Fill_Panel, 0, 1)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.GrowStyle = System.Windows.Forms.TableLayoutPanelGrowStyle.FixedSize
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 2
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(709, 527)
        Me.TableLayoutPanel1.TabIndex = 9
        '
        'FrmImportCoreData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(709, 527)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "FrmImportCoreData"
        Me.Text = "Import Core Data"
        Me.GridSearchControl1.ResumeLayout(False)
        Me.GridSearchControl1.PerformLayout()
        CType(Me.uGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FrmImportSetDevices_Fill_Panel.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
    Friend WithEvents cbxImportOpt As System.Windows.Forms.ComboBox
    Friend WithEvents DatabaseTextBox As System.Windows.Forms.TextBox
    Friend WithEvents btnImport As Infragistics.Win.Misc.UltraButton
    Friend WithEvents btnSelectImportFile As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents uGrid As CAIRS.UniqueUltraGrid
    Friend WithEvents FrmImportSetDevices_Fill_Panel As System.Windows.Forms.Panel
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class
