<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiModelEditControl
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
        Me.grpMain = New Infragistics.Win.Misc.UltraGroupBox
        Me.cntTabData = New Infragistics.Win.UltraWinTabControl.UltraTabControl
        Me.UltraTabSharedControlsPage1 = New Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
        Me.ElementHost1 = New System.Windows.Forms.Integration.ElementHost
        Me.ExceptionViewControl1 = New Unique.CAIRS.WPF.Element.ExceptionViewControl
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cntTabData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cntTabData.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpMain
        '
        Me.grpMain.BorderStyle = Infragistics.Win.Misc.GroupBoxBorderStyle.PictureFrame
        Me.grpMain.Location = New System.Drawing.Point(170, 38)
        Me.grpMain.Name = "grpMain"
        Me.grpMain.Size = New System.Drawing.Size(241, 277)
        Me.grpMain.TabIndex = 0
        Me.grpMain.ViewStyle = Infragistics.Win.Misc.GroupBoxViewStyle.Office2007
        Me.grpMain.Visible = False
        '
        'cntTabData
        '
        Me.cntTabData.Controls.Add(Me.UltraTabSharedControlsPage1)
        Me.cntTabData.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cntTabData.Location = New System.Drawing.Point(0, 0)
        Me.cntTabData.Name = "cntTabData"
        Me.cntTabData.SharedControlsPage = Me.UltraTabSharedControlsPage1
        Me.cntTabData.Size = New System.Drawing.Size(592, 404)
        Me.cntTabData.TabIndex = 3
        Me.cntTabData.ViewStyle = Infragistics.Win.UltraWinTabControl.ViewStyle.VisualStudio2005
        '
        'UltraTabSharedControlsPage1
        '
        Me.UltraTabSharedControlsPage1.Location = New System.Drawing.Point(1, 20)
        Me.UltraTabSharedControlsPage1.Name = "UltraTabSharedControlsPage1"
        Me.UltraTabSharedControlsPage1.Size = New System.Drawing.Size(590, 383)
        '
        'ElementHost1
        '
        Me.ElementHost1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ElementHost1.Location = New System.Drawing.Point(0, 0)
        Me.ElementHost1.Name = "ElementHost1"
        Me.ElementHost1.Size = New System.Drawing.Size(592, 404)
        Me.ElementHost1.TabIndex = 0
        Me.ElementHost1.Text = "ElementHost1"
        Me.ElementHost1.Child = Me.ExceptionViewControl1
        '
        'MultiModelEditControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cntTabData)
        Me.Controls.Add(Me.grpMain)
        Me.Controls.Add(Me.ElementHost1)
        Me.Name = "MultiModelEditControl"
        Me.Size = New System.Drawing.Size(592, 404)
        CType(Me.grpMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cntTabData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cntTabData.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grpMain As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents ElementHost1 As System.Windows.Forms.Integration.ElementHost
    Friend ExceptionViewControl1 As Unique.CAIRS.WPF.Element.ExceptionViewControl
    Friend WithEvents cntTabData As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
End Class
