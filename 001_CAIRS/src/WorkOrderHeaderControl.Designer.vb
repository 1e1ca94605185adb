<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WorkOrderHeaderControl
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.amcWorkOrder2 = New AddModifyDisplayControl()
        Me.amcWorkOrder1 = New AddModifyDisplayControl()
        Me.WorkOrderHeaderTopControl1 = New WorkOrderHeaderTopControl()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.amcWorkOrder2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.amcWorkOrder1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.WorkOrderHeaderTopControl1, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 183.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 162.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(749, 365)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'amcWorkOrder2
        '
        Me.amcWorkOrder2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcWorkOrder2.BackColor = System.Drawing.Color.White
        Me.amcWorkOrder2.BannerImage = Nothing
        Me.amcWorkOrder2.BannerLabelText = Nothing
        Me.amcWorkOrder2.BannerVisible = False
        Me.amcWorkOrder2.Caption = Nothing
        Me.amcWorkOrder2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcWorkOrder2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcWorkOrder2.Location = New System.Drawing.Point(376, 186)
        Me.amcWorkOrder2.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.amcWorkOrder2.ModelState = Nothing
        Me.amcWorkOrder2.Name = "amcWorkOrder2"
        Me.amcWorkOrder2.ShowBannerCaption = False
        Me.amcWorkOrder2.ShowCaption = True
        Me.amcWorkOrder2.ShowCardView = True
        Me.amcWorkOrder2.ShowImageSelectorOnByteField = True
        Me.amcWorkOrder2.Size = New System.Drawing.Size(371, 156)
        Me.amcWorkOrder2.TabIndex = 17
        '
        'amcWorkOrder1
        '
        Me.amcWorkOrder1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.amcWorkOrder1.BackColor = System.Drawing.Color.White
        Me.amcWorkOrder1.BannerImage = Nothing
        Me.amcWorkOrder1.BannerLabelText = Nothing
        Me.amcWorkOrder1.BannerVisible = False
        Me.amcWorkOrder1.Caption = Nothing
        Me.amcWorkOrder1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.amcWorkOrder1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.amcWorkOrder1.Location = New System.Drawing.Point(376, 3)
        Me.amcWorkOrder1.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.amcWorkOrder1.ModelState = Nothing
        Me.amcWorkOrder1.Name = "amcWorkOrder1"
        Me.amcWorkOrder1.ShowBannerCaption = False
        Me.amcWorkOrder1.ShowCaption = True
        Me.amcWorkOrder1.ShowCardView = True
        Me.amcWorkOrder1.ShowImageSelectorOnByteField = True
        Me.amcWorkOrder1.Size = New System.Drawing.Size(371, 177)
        Me.amcWorkOrder1.TabIndex = 16
        '
        'WorkOrderHeaderTopControl1
        '
        Me.WorkOrderHeaderTopControl1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.WorkOrderHeaderTopControl1.ControlIsDirty = False
        Me.WorkOrderHeaderTopControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WorkOrderHeaderTopControl1.Location = New System.Drawing.Point(3, 3)
        Me.WorkOrderHeaderTopControl1.Name = "WorkOrderHeaderTopControl1"
        Me.TableLayoutPanel1.SetRowSpan(Me.WorkOrderHeaderTopControl1, 2)
        Me.WorkOrderHeaderTopControl1.Size = New System.Drawing.Size(368, 339)
        Me.WorkOrderHeaderTopControl1.TabIndex = 19
        '
        'WorkOrderHeaderControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Name = "WorkOrderHeaderControl"
        Me.Size = New System.Drawing.Size(749, 365)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents amcWorkOrder1 As AddModifyDisplayControl
    Friend WithEvents amcWorkOrder2 As AddModifyDisplayControl
    Friend WithEvents WorkOrderHeaderTopControl1 As WorkOrderHeaderTopControl
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
End Class
