<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmWorkOrderActivityLog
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
        searchActivityLog = New GridSearchControl()
        gridActivityLog = New GridControl()
        UltraTextEditor1 = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        CType(UltraTextEditor1, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' searchActivityLog
        ' 
        searchActivityLog.BackColor = System.Drawing.SystemColors.Control
        searchActivityLog.BannerImage = Nothing
        searchActivityLog.BannerLabelText = "Action Log"
        searchActivityLog.Dock = DockStyle.Top
        searchActivityLog.InitialSearchText = "Search"
        searchActivityLog.CustomLinkText = "Next"
        searchActivityLog.CustomLinkVisible = False
        searchActivityLog.Location = New Point(0, 0)
        searchActivityLog.Name = "searchActivityLog"
        searchActivityLog.Size = New Size(429, 35)
        searchActivityLog.TabIndex = 8
        searchActivityLog.TableSearchResults = Nothing
        searchActivityLog.TableToSearch = Nothing
        ' 
        ' gridActivityLog
        ' 
        gridActivityLog.Dock = DockStyle.Fill
        gridActivityLog.GridDataset = Nothing
        gridActivityLog.Location = New Point(0, 35)
        gridActivityLog.Name = "gridActivityLog"
        gridActivityLog.Size = New Size(429, 400)
        gridActivityLog.TabIndex = 7
        ' 
        ' UltraTextEditor1
        ' 
        UltraTextEditor1.Location = New Point(0, 0)
        UltraTextEditor1.Name = "UltraTextEditor1"
        UltraTextEditor1.Size = New Size(100, 21)
        UltraTextEditor1.TabIndex = 0
        ' 
        ' FrmWorkOrderActivityLog
        ' 
        AutoScaleDimensions = New SizeF(6F, 13F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New Size(429, 435)
        Controls.Add(gridActivityLog)
        Controls.Add(searchActivityLog)
        Name = "FrmWorkOrderActivityLog"
        Text = "FrmWorkOrderActivityLog"
        CType(UltraTextEditor1, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents gridActivityLog As GridControl
    Friend WithEvents UltraTextEditor1 As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents searchActivityLog As GridSearchControl
End Class
