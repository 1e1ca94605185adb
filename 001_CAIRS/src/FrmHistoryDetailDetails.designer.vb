<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmHistoryDetailDetails
    Inherits FrmGenericEditDetails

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

	' NOTE: The following procedure is required by the Windows Form Designer
	' It can be modified using the Windows Form Designer.  
	' Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.GridControl1 = New CAIRS.GridControl()
        Me.GridSearchControl1 = New CAIRS.GridSearchControl()
        Me.amcSubFormDerived = New CAIRS.AddModifyDisplayControl()
        Me.SuspendLayout()
        '
        'GridControl1
        '
        Me.GridControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GridControl1.GridDataset = Nothing
        Me.GridControl1.Location = New System.Drawing.Point(0, 195)
        Me.GridControl1.Name = "GridControl1"
        Me.GridControl1.Size = New System.Drawing.Size(752, 333)
        Me.GridControl1.TabIndex = 11
        '
        'GridSearchControl1
        '
        Me.GridSearchControl1.BannerImage = Nothing
        Me.GridSearchControl1.BannerLabelText = "Pick List"
        Me.GridSearchControl1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearchControl1.InitialSearchText = "Search"
        Me.GridSearchControl1.Location = New System.Drawing.Point(0, 160)
        Me.GridSearchControl1.Name = "GridSearchControl1"
        Me.GridSearchControl1.Size = New System.Drawing.Size(752, 35)
        Me.GridSearchControl1.TabIndex = 12
        Me.GridSearchControl1.TableSearchResults = Nothing
        Me.GridSearchControl1.TableToSearch = Nothing
        '
        'amcSubFormDerived
        '
        Me.amcSubFormDerived.BackColor = System.Drawing.Color.Silver
        Me.amcSubFormDerived.Caption = Nothing
        Me.amcSubFormDerived.DisplayData = Nothing
        Me.amcSubFormDerived.DisplayView = Nothing
        Me.amcSubFormDerived.Dock = System.Windows.Forms.DockStyle.Top
        Me.amcSubFormDerived.HasChanges = False
        Me.amcSubFormDerived.Location = New System.Drawing.Point(0, 0)
        Me.amcSubFormDerived.ModelState = Nothing
        Me.amcSubFormDerived.Name = "amcSubFormDerived"
        Me.amcSubFormDerived.ShowCaption = True
        Me.amcSubFormDerived.ShowCardView = True
        Me.amcSubFormDerived.Size = New System.Drawing.Size(752, 160)
        Me.amcSubFormDerived.TabIndex = 13
        '
        'FrmHistoryDetailDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(752, 528)
        Me.Controls.Add(Me.GridControl1)
        Me.Controls.Add(Me.GridSearchControl1)
        Me.Controls.Add(Me.amcSubFormDerived)
        Me.Name = "FrmHistoryDetailDetails"
        Me.Text = "FrmHistoryDetailDetails"
        Me.Controls.SetChildIndex(Me.amcSubFormDerived, 0)
        Me.Controls.SetChildIndex(Me.GridSearchControl1, 0)
        Me.Controls.SetChildIndex(Me.GridControl1, 0)
        Me.ResumeLayout(False)

    End Sub
	Friend WithEvents GridControl1 As CAIRS.GridControl
    Friend WithEvents GridSearchControl1 As CAIRS.GridSearchControl
	Friend WithEvents amcSubFormDerived As CAIRS.AddModifyDisplayControl

End Class
