<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCESStatus
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ulblTotalToProcess = New Infragistics.Win.Misc.UltraLabel()
        Me.ulblCurrentRecord = New Infragistics.Win.Misc.UltraLabel()
        Me.ulblStatusX = New Infragistics.Win.Misc.UltraLabel()
        Me.utxtTotalRecords = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.utxtCurrentRecord = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.utxtStatus = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.ubtnCancel = New Infragistics.Win.Misc.UltraButton()
        Me.TmrRefresh = New System.Windows.Forms.Timer(Me.components)
        Me.ulblStatus = New Infragistics.Win.Misc.UltraLabel()
        Me.utxtMoreInformation = New Infragistics.Win.UltraWinEditors.UltraTextEditor()
        Me.ulblMoreInformation = New Infragistics.Win.Misc.UltraLabel()
        CType(Me.utxtTotalRecords, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utxtCurrentRecord, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utxtStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utxtMoreInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ulblTotalToProcess
        '
        Appearance4.TextHAlignAsString = "Right"
        Me.ulblTotalToProcess.Appearance = Appearance4
        Me.ulblTotalToProcess.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulblTotalToProcess.Location = New System.Drawing.Point(32, 12)
        Me.ulblTotalToProcess.Name = "ulblTotalToProcess"
        Me.ulblTotalToProcess.Size = New System.Drawing.Size(97, 23)
        Me.ulblTotalToProcess.TabIndex = 0
        Me.ulblTotalToProcess.Text = "Total Records:"
        '
        'ulblCurrentRecord
        '
        Appearance1.TextHAlignAsString = "Right"
        Me.ulblCurrentRecord.Appearance = Appearance1
        Me.ulblCurrentRecord.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulblCurrentRecord.Location = New System.Drawing.Point(301, 12)
        Me.ulblCurrentRecord.Name = "ulblCurrentRecord"
        Me.ulblCurrentRecord.Size = New System.Drawing.Size(118, 23)
        Me.ulblCurrentRecord.TabIndex = 0
        Me.ulblCurrentRecord.Text = "Current Record:"
        '
        'ulblStatusX
        '
        Appearance3.TextHAlignAsString = "Right"
        Me.ulblStatusX.Appearance = Appearance3
        Me.ulblStatusX.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulblStatusX.Location = New System.Drawing.Point(32, 42)
        Me.ulblStatusX.Name = "ulblStatusX"
        Me.ulblStatusX.Size = New System.Drawing.Size(97, 23)
        Me.ulblStatusX.TabIndex = 0
        Me.ulblStatusX.Text = "Status:"
        '
        'utxtTotalRecords
        '
        Me.utxtTotalRecords.Enabled = False
        Me.utxtTotalRecords.Location = New System.Drawing.Point(135, 10)
        Me.utxtTotalRecords.Name = "utxtTotalRecords"
        Me.utxtTotalRecords.Size = New System.Drawing.Size(103, 21)
        Me.utxtTotalRecords.TabIndex = 1
        '
        'utxtCurrentRecord
        '
        Me.utxtCurrentRecord.Enabled = False
        Me.utxtCurrentRecord.Location = New System.Drawing.Point(425, 10)
        Me.utxtCurrentRecord.Name = "utxtCurrentRecord"
        Me.utxtCurrentRecord.Size = New System.Drawing.Size(103, 21)
        Me.utxtCurrentRecord.TabIndex = 2
        '
        'utxtStatus
        '
        Me.utxtStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.utxtStatus.Location = New System.Drawing.Point(138, 44)
        Me.utxtStatus.Multiline = True
        Me.utxtStatus.Name = "utxtStatus"
        Me.utxtStatus.Size = New System.Drawing.Size(390, 45)
        Me.utxtStatus.TabIndex = 8
        '
        'ubtnCancel
        '
        Me.ubtnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubtnCancel.Location = New System.Drawing.Point(243, 95)
        Me.ubtnCancel.Name = "ubtnCancel"
        Me.ubtnCancel.Size = New System.Drawing.Size(66, 23)
        Me.ubtnCancel.TabIndex = 4
        Me.ubtnCancel.Text = "Close"
        '
        'ulblStatus
        '
        Appearance5.TextHAlignAsString = "Left"
        Me.ulblStatus.Appearance = Appearance5
        Me.ulblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulblStatus.Location = New System.Drawing.Point(12, 143)
        Me.ulblStatus.Name = "ulblStatus"
        Me.ulblStatus.Size = New System.Drawing.Size(516, 34)
        Me.ulblStatus.TabIndex = 5
        '
        'utxtMoreInformation
        '
        Me.utxtMoreInformation.Enabled = False
        Me.utxtMoreInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.utxtMoreInformation.Location = New System.Drawing.Point(12, 152)
        Me.utxtMoreInformation.Multiline = True
        Me.utxtMoreInformation.Name = "utxtMoreInformation"
        Me.utxtMoreInformation.Size = New System.Drawing.Size(535, 98)
        Me.utxtMoreInformation.TabIndex = 6
        '
        'ulblMoreInformation
        '
        Me.ulblMoreInformation.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulblMoreInformation.Location = New System.Drawing.Point(12, 123)
        Me.ulblMoreInformation.Name = "ulblMoreInformation"
        Me.ulblMoreInformation.Size = New System.Drawing.Size(117, 23)
        Me.ulblMoreInformation.TabIndex = 7
        Me.ulblMoreInformation.Text = "More Information:"
        '
        'FrmCESStatus
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(559, 262)
        Me.Controls.Add(Me.ulblMoreInformation)
        Me.Controls.Add(Me.utxtMoreInformation)
        Me.Controls.Add(Me.ulblStatus)
        Me.Controls.Add(Me.ubtnCancel)
        Me.Controls.Add(Me.utxtStatus)
        Me.Controls.Add(Me.utxtCurrentRecord)
        Me.Controls.Add(Me.utxtTotalRecords)
        Me.Controls.Add(Me.ulblStatusX)
        Me.Controls.Add(Me.ulblCurrentRecord)
        Me.Controls.Add(Me.ulblTotalToProcess)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(575, 300)
        Me.Name = "FrmCESStatus"
        Me.Text = "FrmCESStatus"
        CType(Me.utxtTotalRecords, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utxtCurrentRecord, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utxtStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utxtMoreInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ulblTotalToProcess As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ulblCurrentRecord As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ulblStatusX As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents utxtTotalRecords As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents utxtCurrentRecord As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents utxtStatus As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ubtnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents TmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents ulblStatus As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents utxtMoreInformation As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents ulblMoreInformation As Infragistics.Win.Misc.UltraLabel
End Class
