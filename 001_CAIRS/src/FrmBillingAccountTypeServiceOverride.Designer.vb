<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmBillingAccountTypeServiceOverride
    Inherits CAIRSDetailsFormBase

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
        Me.grpCallTypes = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdCallTypes = New CAIRS.GridControl
        Me.srchCallType = New CAIRS.GridSearchControl
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.grpEquimentTypes = New Infragistics.Win.Misc.UltraGroupBox
        Me.grdEquipmentTypes = New CAIRS.GridControl
        Me.srchEquipmentTypes = New CAIRS.GridSearchControl
        CType(Me.grpCallTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCallTypes.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.grpEquimentTypes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpEquimentTypes.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpCallTypes
        '
        Me.grpCallTypes.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded4
        Me.grpCallTypes.Controls.Add(Me.grdCallTypes)
        Me.grpCallTypes.Controls.Add(Me.srchCallType)
        Me.grpCallTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCallTypes.Location = New System.Drawing.Point(0, 0)
        Me.grpCallTypes.Name = "grpCallTypes"
        Me.grpCallTypes.Size = New System.Drawing.Size(332, 447)
        Me.grpCallTypes.TabIndex = 27
        Me.grpCallTypes.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdCallTypes
        '
        Me.grdCallTypes.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdCallTypes.Location = New System.Drawing.Point(1, 35)
        Me.grdCallTypes.Name = "grdCallTypes"
        Me.grdCallTypes.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdCallTypes.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdCallTypes.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdCallTypes.Size = New System.Drawing.Size(330, 411)
        Me.grdCallTypes.TabIndex = 2
        '
        'srchCallType
        '
        Me.srchCallType.BackColor = System.Drawing.SystemColors.Control
        Me.srchCallType.BannerImage = Nothing
        Me.srchCallType.BannerLabelText = "Call Types"
        Me.srchCallType.CustomLinkText = "Next"
        Me.srchCallType.CustomLinkVisible = False
        Me.srchCallType.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchCallType.InitialSearchText = "Search"
        Me.srchCallType.Location = New System.Drawing.Point(1, 0)
        Me.srchCallType.Name = "srchCallType"
        Me.srchCallType.ShowSearchOptions = False
        Me.srchCallType.Size = New System.Drawing.Size(330, 35)
        Me.srchCallType.TabIndex = 1
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpCallTypes)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grpEquimentTypes)
        Me.SplitContainer1.Size = New System.Drawing.Size(664, 447)
        Me.SplitContainer1.SplitterDistance = 332
        Me.SplitContainer1.TabIndex = 28
        '
        'grpEquimentTypes
        '
        Me.grpEquimentTypes.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.Rounded4
        Me.grpEquimentTypes.Controls.Add(Me.grdEquipmentTypes)
        Me.grpEquimentTypes.Controls.Add(Me.srchEquipmentTypes)
        Me.grpEquimentTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpEquimentTypes.Location = New System.Drawing.Point(0, 0)
        Me.grpEquimentTypes.Name = "grpEquimentTypes"
        Me.grpEquimentTypes.Size = New System.Drawing.Size(328, 447)
        Me.grpEquimentTypes.TabIndex = 28
        Me.grpEquimentTypes.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        '
        'grdEquipmentTypes
        '
        Me.grdEquipmentTypes.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEquipmentTypes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdEquipmentTypes.Location = New System.Drawing.Point(1, 35)
        Me.grdEquipmentTypes.Name = "grdEquipmentTypes"
        Me.grdEquipmentTypes.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdEquipmentTypes.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.[Single]
        Me.grdEquipmentTypes.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdEquipmentTypes.Size = New System.Drawing.Size(326, 411)
        Me.grdEquipmentTypes.TabIndex = 2
        '
        'srchEquipmentTypes
        '
        Me.srchEquipmentTypes.BackColor = System.Drawing.SystemColors.Control
        Me.srchEquipmentTypes.BannerImage = Nothing
        Me.srchEquipmentTypes.BannerLabelText = "Equipment and Service Types"
        Me.srchEquipmentTypes.CustomLinkText = "Next"
        Me.srchEquipmentTypes.CustomLinkVisible = False
        Me.srchEquipmentTypes.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchEquipmentTypes.InitialSearchText = "Search"
        Me.srchEquipmentTypes.Location = New System.Drawing.Point(1, 0)
        Me.srchEquipmentTypes.Name = "srchEquipmentTypes"
        Me.srchEquipmentTypes.ShowSearchOptions = False
        Me.srchEquipmentTypes.Size = New System.Drawing.Size(326, 35)
        Me.srchEquipmentTypes.TabIndex = 1
        '
        'FrmBillingAccountTypeServiceOverride
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 447)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmBillingAccountTypeServiceOverride"
        Me.Text = "Reimbursable Type Override"
        CType(Me.grpCallTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCallTypes.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.grpEquimentTypes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpEquimentTypes.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpCallTypes As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdCallTypes As GridControl
    Friend WithEvents srchCallType As GridSearchControl
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpEquimentTypes As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents grdEquipmentTypes As GridControl
    Friend WithEvents srchEquipmentTypes As GridSearchControl
End Class
