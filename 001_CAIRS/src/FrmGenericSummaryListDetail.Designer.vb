<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmGenericSummaryListDetail
    Inherits CAIRS.FrmGenericListDetails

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
        Me.grdSummaryList = New GridControl()
        Me.srchSummary = New GridSearchControl()
        Me.viewSummaryOptions = New ViewManagerControl()
        Me.SuspendLayout()
        '
        'grdSummaryList
        '
        Me.grdSummaryList.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSummaryList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdSummaryList.Location = New System.Drawing.Point(195, 35)
        Me.grdSummaryList.Name = "grdSummaryList"
        Me.grdSummaryList.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.Default
        Me.grdSummaryList.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdSummaryList.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdSummaryList.Size = New System.Drawing.Size(469, 389)
        Me.grdSummaryList.TabIndex = 24
        '
        'srchSummary
        '
        Me.srchSummary.BackColor = System.Drawing.SystemColors.Control
        Me.srchSummary.BannerImage = Nothing
        Me.srchSummary.BannerLabelText = ""
        Me.srchSummary.CustomLinkText = "Next"
        Me.srchSummary.CustomLinkVisible = False
        Me.srchSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchSummary.InitialSearchText = "Search"
        Me.srchSummary.Location = New System.Drawing.Point(195, 0)
        Me.srchSummary.Name = "srchSummary"
        Me.srchSummary.Size = New System.Drawing.Size(469, 35)
        Me.srchSummary.TabIndex = 25
        '
        'viewSummaryOptions
        '
        Me.viewSummaryOptions.Dock = System.Windows.Forms.DockStyle.Left
        Me.viewSummaryOptions.Location = New System.Drawing.Point(0, 0)
        Me.viewSummaryOptions.Name = "viewSummaryOptions"
        Me.viewSummaryOptions.Size = New System.Drawing.Size(195, 424)
        Me.viewSummaryOptions.TabIndex = 26
        '
        'FrmGenericSummaryListDetail
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 447)
        Me.Controls.Add(Me.grdSummaryList)
        Me.Controls.Add(Me.srchSummary)
        Me.Controls.Add(Me.viewSummaryOptions)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "FrmGenericSummaryListDetail"
        Me.Text = "FrmGenericSummaryListDetail"
        Me.Controls.SetChildIndex(Me.viewSummaryOptions, 0)
        Me.Controls.SetChildIndex(Me.srchSummary, 0)
        Me.Controls.SetChildIndex(Me.grdSummaryList, 0)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents grdSummaryList As GridControl
    Friend WithEvents srchSummary As GridSearchControl
    Friend WithEvents viewSummaryOptions As ViewManagerControl

End Class
