<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FrmBillReportEquipAndService
    Inherits CAIRSDetailsFormBase

    'Form overrides dispose to clean up the component list.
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.srchOneTime = New GridSearchControl()
        Me.grdOneTime = New GridControl()
        Me.grdRecurring = New GridControl()
        Me.srchRecurring = New GridSearchControl()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.grdOneTime)
        Me.SplitContainer1.Panel1.Controls.Add(Me.srchOneTime)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.grdRecurring)
        Me.SplitContainer1.Panel2.Controls.Add(Me.srchRecurring)
        Me.SplitContainer1.Size = New System.Drawing.Size(881, 594)
        Me.SplitContainer1.SplitterDistance = 297
        Me.SplitContainer1.TabIndex = 0
        '
        'srchOneTime
        '
        Me.srchOneTime.BackColor = System.Drawing.SystemColors.Control
        Me.srchOneTime.BannerImage = Nothing
        Me.srchOneTime.BannerLabelText = "Pick List"
        Me.srchOneTime.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchOneTime.InitialSearchText = "Search"
        Me.srchOneTime.CustomLinkText = "Next"
        Me.srchOneTime.CustomLinkVisible = False
        Me.srchOneTime.Location = New System.Drawing.Point(0, 0)
        Me.srchOneTime.Name = "srchOneTime"
        Me.srchOneTime.Size = New System.Drawing.Size(881, 35)
        Me.srchOneTime.TabIndex = 10
        Me.srchOneTime.TableSearchResults = Nothing
        Me.srchOneTime.TableToSearch = Nothing
        '
        'grdOneTime
        '
        Me.grdOneTime.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdOneTime.GridDataset = Nothing
        Me.grdOneTime.Location = New System.Drawing.Point(0, 35)
        Me.grdOneTime.Name = "grdOneTime"
        Me.grdOneTime.Size = New System.Drawing.Size(881, 262)
        Me.grdOneTime.TabIndex = 9
        '
        'grdRecurring
        '
        Me.grdRecurring.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdRecurring.GridDataset = Nothing
        Me.grdRecurring.Location = New System.Drawing.Point(0, 35)
        Me.grdRecurring.Name = "grdRecurring"
        Me.grdRecurring.Size = New System.Drawing.Size(881, 258)
        Me.grdRecurring.TabIndex = 11
        '
        'srchRecurring
        '
        Me.srchRecurring.BackColor = System.Drawing.SystemColors.Control
        Me.srchRecurring.BannerImage = Nothing
        Me.srchRecurring.BannerLabelText = "Pick List"
        Me.srchRecurring.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchRecurring.InitialSearchText = "Search"
        Me.srchRecurring.CustomLinkText = "Next"
        Me.srchRecurring.CustomLinkVisible = False
        Me.srchRecurring.Location = New System.Drawing.Point(0, 0)
        Me.srchRecurring.Name = "srchRecurring"
        Me.srchRecurring.Size = New System.Drawing.Size(881, 35)
        Me.srchRecurring.TabIndex = 12
        Me.srchRecurring.TableSearchResults = Nothing
        Me.srchRecurring.TableToSearch = Nothing
        '
        'FrmBillReportEquipAndService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(881, 594)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "FrmBillReportEquipAndService"
        Me.Text = "FrmBillReportEquipAndService"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grdOneTime As GridControl
    Friend WithEvents srchOneTime As GridSearchControl
    Friend WithEvents grdRecurring As GridControl
    Friend WithEvents srchRecurring As GridSearchControl
End Class
