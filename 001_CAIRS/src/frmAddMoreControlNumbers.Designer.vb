<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddMoreControlNumbers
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
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.ulblNumCtrlNumAdd = New Infragistics.Win.Misc.UltraLabel
        Me.utxtNumCtrlNumAdd = New Infragistics.Win.UltraWinEditors.UltraNumericEditor
        Me.ulblTCO = New Infragistics.Win.Misc.UltraLabel
        Me.uddTCO = New Infragistics.Win.UltraWinGrid.UltraCombo
        Me.ulblQtyDesc = New Infragistics.Win.Misc.UltraLabel
        Me.ubtnCreate = New Infragistics.Win.Misc.UltraButton
        Me.ubtnCancel = New Infragistics.Win.Misc.UltraButton
        CType(Me.utxtNumCtrlNumAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uddTCO, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ulblNumCtrlNumAdd
        '
        Appearance1.TextHAlignAsString = "Right"
        Me.ulblNumCtrlNumAdd.Appearance = Appearance1
        Me.ulblNumCtrlNumAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulblNumCtrlNumAdd.Location = New System.Drawing.Point(7, 75)
        Me.ulblNumCtrlNumAdd.Name = "ulblNumCtrlNumAdd"
        Me.ulblNumCtrlNumAdd.Size = New System.Drawing.Size(227, 23)
        Me.ulblNumCtrlNumAdd.TabIndex = 0
        Me.ulblNumCtrlNumAdd.Text = "Number of Control Numbers to Add:"
        '
        'utxtNumCtrlNumAdd
        '
        Me.utxtNumCtrlNumAdd.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.utxtNumCtrlNumAdd.Location = New System.Drawing.Point(240, 71)
        Me.utxtNumCtrlNumAdd.MaxValue = 9999
        Me.utxtNumCtrlNumAdd.Name = "utxtNumCtrlNumAdd"
        Me.utxtNumCtrlNumAdd.Size = New System.Drawing.Size(92, 24)
        Me.utxtNumCtrlNumAdd.TabIndex = 2
        Me.utxtNumCtrlNumAdd.Value = 10
        '
        'ulblTCO
        '
        Appearance2.TextHAlignAsString = "Right"
        Me.ulblTCO.Appearance = Appearance2
        Me.ulblTCO.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulblTCO.Location = New System.Drawing.Point(142, 28)
        Me.ulblTCO.Name = "ulblTCO"
        Me.ulblTCO.Size = New System.Drawing.Size(92, 23)
        Me.ulblTCO.TabIndex = 0
        Me.ulblTCO.Text = "Select TCO:"
        '
        'uddTCO
        '
        Me.uddTCO.AlwaysInEditMode = True
        Appearance3.TextTrimming = Infragistics.Win.TextTrimming.None
        Me.uddTCO.Appearance = Appearance3
        Me.uddTCO.CheckedListSettings.CheckStateMember = My.Resources.Messages.DPNRRegionCaptionAddNewBox
        Me.uddTCO.DisplayStyle = Infragistics.Win.EmbeddableElementDisplayStyle.Office2007
        Me.uddTCO.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uddTCO.Location = New System.Drawing.Point(240, 26)
        Me.uddTCO.MaxDropDownItems = 15
        Me.uddTCO.Name = "uddTCO"
        Me.uddTCO.Size = New System.Drawing.Size(222, 25)
        Me.uddTCO.TabIndex = 1
        '
        'ulblQtyDesc
        '
        Me.ulblQtyDesc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulblQtyDesc.Location = New System.Drawing.Point(338, 75)
        Me.ulblQtyDesc.Name = "ulblQtyDesc"
        Me.ulblQtyDesc.Size = New System.Drawing.Size(287, 23)
        Me.ulblQtyDesc.TabIndex = 0
        Me.ulblQtyDesc.Text = "Use default quantity OR key in another value"
        '
        'ubtnCreate
        '
        Me.ubtnCreate.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubtnCreate.Location = New System.Drawing.Point(124, 122)
        Me.ubtnCreate.Name = "ubtnCreate"
        Me.ubtnCreate.Size = New System.Drawing.Size(168, 23)
        Me.ubtnCreate.TabIndex = 3
        Me.ubtnCreate.Text = "Create Control Numbers"
        '
        'ubtnCancel
        '
        Me.ubtnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ubtnCancel.Location = New System.Drawing.Point(321, 122)
        Me.ubtnCancel.Name = "ubtnCancel"
        Me.ubtnCancel.Size = New System.Drawing.Size(150, 23)
        Me.ubtnCancel.TabIndex = 0
        Me.ubtnCancel.Text = "Cancel and/or Exit"
        '
        'frmAddMoreControlNumbers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(636, 169)
        Me.Controls.Add(Me.ubtnCancel)
        Me.Controls.Add(Me.ubtnCreate)
        Me.Controls.Add(Me.ulblQtyDesc)
        Me.Controls.Add(Me.uddTCO)
        Me.Controls.Add(Me.ulblTCO)
        Me.Controls.Add(Me.utxtNumCtrlNumAdd)
        Me.Controls.Add(Me.ulblNumCtrlNumAdd)
        Me.Name = "frmAddMoreControlNumbers"
        Me.Text = "Add more Control Numbers for a Particular TCO"
        CType(Me.utxtNumCtrlNumAdd, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uddTCO, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ulblNumCtrlNumAdd As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents utxtNumCtrlNumAdd As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents ulblTCO As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ulblQtyDesc As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ubtnCreate As Infragistics.Win.Misc.UltraButton
    Friend WithEvents ubtnCancel As Infragistics.Win.Misc.UltraButton
    Friend WithEvents uddTCO As Infragistics.Win.UltraWinGrid.UltraCombo
End Class
