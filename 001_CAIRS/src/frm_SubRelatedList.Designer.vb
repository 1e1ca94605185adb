<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frm_SubRelatedList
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
        Me.grdDetails = New CAIRS.GridControl
        Me.searchDetails = New CAIRS.GridSearchControl
        Me.SuspendLayout()
        '
        'grdDetails
        '
        Me.grdDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDetails.GridDataset = Nothing
        Me.grdDetails.Location = New System.Drawing.Point(0, 35)
        Me.grdDetails.Name = "grdDetails"
        Me.grdDetails.Size = New System.Drawing.Size(607, 343)
        Me.grdDetails.TabIndex = 18
        '
        'searchDetails
        '
        Me.searchDetails.BackColor = System.Drawing.SystemColors.Control
        Me.searchDetails.BannerImage = Nothing
        Me.searchDetails.BannerLabelText = "Pick List"
        Me.searchDetails.Dock = System.Windows.Forms.DockStyle.Top
        Me.searchDetails.InitialSearchText = "Search"
        Me.searchDetails.CustomLinkText = "Next"
        Me.searchDetails.CustomLinkVisible = False
        Me.searchDetails.Location = New System.Drawing.Point(0, 0)
        Me.searchDetails.Name = "searchDetails"
        Me.searchDetails.Size = New System.Drawing.Size(607, 35)
        Me.searchDetails.TabIndex = 19
        Me.searchDetails.TableSearchResults = Nothing
        Me.searchDetails.TableToSearch = Nothing
        '
        'frm_SubRelatedList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(607, 378)
        Me.Controls.Add(Me.grdDetails)
        Me.Controls.Add(Me.searchDetails)
        Me.Name = "frm_SubRelatedList"
        Me.Text = "frm_SubRelatedList"
        Me.Controls.SetChildIndex(Me.searchDetails, 0)
        Me.Controls.SetChildIndex(Me.grdDetails, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grdDetails As CAIRS.GridControl
    Friend WithEvents searchDetails As CAIRS.GridSearchControl
End Class
