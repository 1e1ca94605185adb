<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBillingAccountAddressListDetails
    Inherits CAIRS.FrmGenericEditDetails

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
        Me.srchAssignedAddress = New CAIRS.GridSearchControl
        Me.grdAssignedAddresses = New CAIRS.GridControl
        Me.srchAvailableAddresses = New CAIRS.GridSearchControl
        Me.grdAvailableAddresses = New CAIRS.GridControl
        Me.SuspendLayout()
        '
        'srchAssignedAddress
        '
        Me.srchAssignedAddress.BackColor = System.Drawing.SystemColors.Control
        Me.srchAssignedAddress.BannerImage = Nothing
        Me.srchAssignedAddress.BannerLabelText = "Addresses for Account"
        Me.srchAssignedAddress.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAssignedAddress.InitialSearchText = "Search"
        Me.srchAssignedAddress.CustomLinkText = "Next"
        Me.srchAssignedAddress.CustomLinkVisible = False
        Me.srchAssignedAddress.Location = New System.Drawing.Point(0, 0)
        Me.srchAssignedAddress.Name = "srchAssignedAddress"
        Me.srchAssignedAddress.Size = New System.Drawing.Size(518, 36)
        Me.srchAssignedAddress.TabIndex = 1
        '
        'grdAssignedAddresses
        '
        Me.grdAssignedAddresses.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAssignedAddresses.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdAssignedAddresses.GridDataset = Nothing
        Me.grdAssignedAddresses.Location = New System.Drawing.Point(0, 36)
        Me.grdAssignedAddresses.Name = "grdAssignedAddresses"
        Me.grdAssignedAddresses.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAssignedAddresses.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdAssignedAddresses.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAssignedAddresses.Size = New System.Drawing.Size(518, 95)
        Me.grdAssignedAddresses.TabIndex = 2
        '
        'srchAvailableAddresses
        '
        Me.srchAvailableAddresses.BackColor = System.Drawing.SystemColors.Control
        Me.srchAvailableAddresses.BannerImage = Nothing
        Me.srchAvailableAddresses.BannerLabelText = "Available Addresses"
        Me.srchAvailableAddresses.Dock = System.Windows.Forms.DockStyle.Top
        Me.srchAvailableAddresses.InitialSearchText = "Search"
        Me.srchAvailableAddresses.CustomLinkText = "Next"
        Me.srchAvailableAddresses.CustomLinkVisible = False
        Me.srchAvailableAddresses.Location = New System.Drawing.Point(0, 131)
        Me.srchAvailableAddresses.Name = "srchAvailableAddresses"
        Me.srchAvailableAddresses.Size = New System.Drawing.Size(518, 33)
        Me.srchAvailableAddresses.TabIndex = 3
        '
        'grdAvailableAddresses
        '
        Me.grdAvailableAddresses.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAvailableAddresses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdAvailableAddresses.GridDataset = Nothing
        Me.grdAvailableAddresses.Location = New System.Drawing.Point(0, 164)
        Me.grdAvailableAddresses.Name = "grdAvailableAddresses"
        Me.grdAvailableAddresses.SelectTypeEditableRow = Infragistics.Win.UltraWinGrid.SelectType.[Default]
        Me.grdAvailableAddresses.SelectTypeReadOnlyRow = Infragistics.Win.UltraWinGrid.SelectType.Single
        Me.grdAvailableAddresses.ShowRowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Me.grdAvailableAddresses.Size = New System.Drawing.Size(518, 311)
        Me.grdAvailableAddresses.TabIndex = 4
        '
        'frmBillingAccountAddressListDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 475)
        Me.Controls.Add(Me.grdAvailableAddresses)
        Me.Controls.Add(Me.srchAvailableAddresses)
        Me.Controls.Add(Me.grdAssignedAddresses)
        Me.Controls.Add(Me.srchAssignedAddress)
        Me.Name = "frmBillingAccountAddressListDetails"
        Me.Text = "frmBillingAccountAddressDetails"
        Me.Controls.SetChildIndex(Me.srchAssignedAddress, 0)
        Me.Controls.SetChildIndex(Me.grdAssignedAddresses, 0)
        Me.Controls.SetChildIndex(Me.srchAvailableAddresses, 0)
        Me.Controls.SetChildIndex(Me.grdAvailableAddresses, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents srchAssignedAddress As CAIRS.GridSearchControl
    Friend WithEvents grdAssignedAddresses As CAIRS.GridControl
    Friend WithEvents srchAvailableAddresses As CAIRS.GridSearchControl
    Friend WithEvents grdAvailableAddresses As CAIRS.GridControl
End Class
