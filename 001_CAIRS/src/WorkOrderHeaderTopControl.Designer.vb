<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WorkOrderHeaderTopControl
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WorkOrderHeaderTopControl))
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance14 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.btnWorkOrder = New Infragistics.Win.Misc.UltraButton
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel
        Me.ulNumber = New Infragistics.Win.Misc.UltraLabel
        Me.ulDescription = New Infragistics.Win.Misc.UltraLabel
        Me.utxWorkFlowSelection = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.utxWorkOrderNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.utxWorkOrderDescription = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.uceWorkFlow = New Infragistics.Win.UltraWinEditors.UltraComboEditor
        Me.ugrdWorkOrder = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ToolTipMgr = New System.Windows.Forms.ToolTip(Me.components)
        Me.utxDueDate = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel
        Me.ulPortal = New Infragistics.Win.Misc.UltraLabel
        Me.utxPortalRequest = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        Me.amcWOHeader = New AddModifyDisplayControl
        Me.UltraLabel3 = New Infragistics.Win.Misc.UltraLabel
        Me.utxAltOrderNumber = New Infragistics.Win.UltraWinEditors.UltraTextEditor
        CType(Me.utxWorkFlowSelection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utxWorkOrderNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utxWorkOrderDescription, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.uceWorkFlow, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ugrdWorkOrder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utxDueDate, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utxPortalRequest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.utxAltOrderNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnWorkOrder
        '
        Me.btnWorkOrder.ButtonStyle = Infragistics.Win.UIElementButtonStyle.WindowsVistaCommand
        Me.btnWorkOrder.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnWorkOrder.Appearance.Image = My.Resources.Images.Work_Flow_24
        Me.btnWorkOrder.Location = New System.Drawing.Point(3, 1)
        Me.btnWorkOrder.Name = "btnWorkOrder"
        Me.btnWorkOrder.Size = New System.Drawing.Size(96, 92)
        Me.btnWorkOrder.TabIndex = 0
        Me.btnWorkOrder.Text = "Work Order Control"
        Me.btnWorkOrder.TextRenderingMode = Infragistics.Win.TextRenderingMode.GDI
        '
        'UltraLabel1
        '
        Me.UltraLabel1.Location = New System.Drawing.Point(105, 12)
        Me.UltraLabel1.Name = "UltraLabel1"
        Me.UltraLabel1.Size = New System.Drawing.Size(113, 23)
        Me.UltraLabel1.TabIndex = 1
        Me.UltraLabel1.Text = "Work Flow"
        '
        'ulNumber
        '
        Me.ulNumber.Location = New System.Drawing.Point(105, 35)
        Me.ulNumber.Name = "ulNumber"
        Me.ulNumber.Size = New System.Drawing.Size(109, 23)
        Me.ulNumber.TabIndex = 2
        Me.ulNumber.Text = "Order Number"
        '
        'ulDescription
        '
        Me.ulDescription.Location = New System.Drawing.Point(0, 208)
        Me.ulDescription.Name = "ulDescription"
        Me.ulDescription.Size = New System.Drawing.Size(113, 23)
        Me.ulDescription.TabIndex = 3
        Me.ulDescription.Text = "Work Description "
        '
        'utxWorkFlowSelection
        '
        Me.utxWorkFlowSelection.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.utxWorkFlowSelection.Location = New System.Drawing.Point(224, 8)
        Me.utxWorkFlowSelection.Name = "utxWorkFlowSelection"
        Me.utxWorkFlowSelection.Size = New System.Drawing.Size(128, 21)
        Me.utxWorkFlowSelection.TabIndex = 4
        Me.utxWorkFlowSelection.Text = "UltraTextEditor1"
        Me.utxWorkFlowSelection.Visible = False
        '
        'utxWorkOrderNumber
        '
        Me.utxWorkOrderNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.utxWorkOrderNumber.Location = New System.Drawing.Point(224, 36)
        Me.utxWorkOrderNumber.Name = "utxWorkOrderNumber"
        Me.utxWorkOrderNumber.Size = New System.Drawing.Size(128, 21)
        Me.utxWorkOrderNumber.TabIndex = 5
        '
        'utxWorkOrderDescription
        '
        Me.utxWorkOrderDescription.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.utxWorkOrderDescription.Location = New System.Drawing.Point(3, 225)
        Me.utxWorkOrderDescription.Multiline = True
        Me.utxWorkOrderDescription.Name = "utxWorkOrderDescription"
        Me.utxWorkOrderDescription.Scrollbars = System.Windows.Forms.ScrollBars.Vertical
        Me.utxWorkOrderDescription.Size = New System.Drawing.Size(349, 84)
        Me.utxWorkOrderDescription.TabIndex = 6
        Me.ToolTipMgr.SetToolTip(Me.utxWorkOrderDescription, "Desc")
        '
        'uceWorkFlow
        '
        Me.uceWorkFlow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Appearance2.BackColor = System.Drawing.Color.White
        Appearance2.BackColor2 = System.Drawing.Color.White
        Appearance2.BackColorDisabled = System.Drawing.Color.White
        Appearance2.BackColorDisabled2 = System.Drawing.Color.White
        Me.uceWorkFlow.Appearance = Appearance2
        Me.uceWorkFlow.BackColor = System.Drawing.Color.White
        Me.uceWorkFlow.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Appearance3.BackColor = System.Drawing.SystemColors.Window
        Appearance3.BackColor2 = System.Drawing.SystemColors.Window
        Me.uceWorkFlow.ItemAppearance = Appearance3
        Me.uceWorkFlow.Location = New System.Drawing.Point(224, 7)
        Me.uceWorkFlow.Name = "uceWorkFlow"
        Me.uceWorkFlow.Size = New System.Drawing.Size(128, 24)
        Me.uceWorkFlow.TabIndex = 11
        Me.uceWorkFlow.Text = "Pick work flow"
        '
        'ugrdWorkOrder
        '
        Appearance4.BackColor = System.Drawing.SystemColors.Window
        Appearance4.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.ugrdWorkOrder.DisplayLayout.Appearance = Appearance4
        Me.ugrdWorkOrder.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.ugrdWorkOrder.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance5.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance5.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance5.BackGradientStyle = Infragistics.Win.GradientStyle.Horizontal
        Appearance5.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrdWorkOrder.DisplayLayout.GroupByBox.Appearance = Appearance5
        Appearance6.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrdWorkOrder.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance6
        Me.ugrdWorkOrder.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance7.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance7.BackColor2 = System.Drawing.SystemColors.Control
        Appearance7.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance7.ForeColor = System.Drawing.SystemColors.GrayText
        Me.ugrdWorkOrder.DisplayLayout.GroupByBox.PromptAppearance = Appearance7
        Me.ugrdWorkOrder.DisplayLayout.MaxColScrollRegions = 1
        Me.ugrdWorkOrder.DisplayLayout.MaxRowScrollRegions = 1
        Appearance8.BackColor = System.Drawing.SystemColors.Window
        Appearance8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ugrdWorkOrder.DisplayLayout.Override.ActiveCellAppearance = Appearance8
        Appearance9.BackColor = System.Drawing.SystemColors.Highlight
        Appearance9.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.ugrdWorkOrder.DisplayLayout.Override.ActiveRowAppearance = Appearance9
        Me.ugrdWorkOrder.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.ugrdWorkOrder.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance10.BackColor = System.Drawing.SystemColors.Window
        Me.ugrdWorkOrder.DisplayLayout.Override.CardAreaAppearance = Appearance10
        Appearance11.BorderColor = System.Drawing.Color.Silver
        Appearance11.TextTrimming = Infragistics.Win.TextTrimming.EllipsisCharacter
        Me.ugrdWorkOrder.DisplayLayout.Override.CellAppearance = Appearance11
        Me.ugrdWorkOrder.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.ugrdWorkOrder.DisplayLayout.Override.CellPadding = 0
        Appearance12.BackColor = System.Drawing.SystemColors.Control
        Appearance12.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance12.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance12.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance12.BorderColor = System.Drawing.SystemColors.Window
        Me.ugrdWorkOrder.DisplayLayout.Override.GroupByRowAppearance = Appearance12
        Appearance1.TextHAlignAsString = "Left"
        Me.ugrdWorkOrder.DisplayLayout.Override.HeaderAppearance = Appearance1
        Me.ugrdWorkOrder.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.ugrdWorkOrder.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance13.BackColor = System.Drawing.SystemColors.Window
        Appearance13.BorderColor = System.Drawing.Color.Silver
        Me.ugrdWorkOrder.DisplayLayout.Override.RowAppearance = Appearance13
        Me.ugrdWorkOrder.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance14.BackColor = System.Drawing.SystemColors.ControlLight
        Me.ugrdWorkOrder.DisplayLayout.Override.TemplateAddRowAppearance = Appearance14
        Me.ugrdWorkOrder.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.ugrdWorkOrder.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.ugrdWorkOrder.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        Me.ugrdWorkOrder.Location = New System.Drawing.Point(3, 3)
        Me.ugrdWorkOrder.Name = "ugrdWorkOrder"
        Me.ugrdWorkOrder.Size = New System.Drawing.Size(96, 80)
        Me.ugrdWorkOrder.TabIndex = 12
        Me.ugrdWorkOrder.Text = "UltraGrid1"
        Me.ugrdWorkOrder.Visible = False
        '
        'ToolTipMgr
        '
        Me.ToolTipMgr.AutoPopDelay = 15000
        Me.ToolTipMgr.InitialDelay = 500
        Me.ToolTipMgr.IsBalloon = True
        Me.ToolTipMgr.ReshowDelay = 100
        Me.ToolTipMgr.ShowAlways = True
        '
        'utxDueDate
        '
        Me.utxDueDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.utxDueDate.Location = New System.Drawing.Point(223, 88)
        Me.utxDueDate.Name = "utxDueDate"
        Me.utxDueDate.Size = New System.Drawing.Size(128, 21)
        Me.utxDueDate.TabIndex = 14
        '
        'UltraLabel2
        '
        Me.UltraLabel2.Location = New System.Drawing.Point(104, 86)
        Me.UltraLabel2.Name = "UltraLabel2"
        Me.UltraLabel2.Size = New System.Drawing.Size(78, 23)
        Me.UltraLabel2.TabIndex = 15
        Me.UltraLabel2.Text = "Due Date"
        '
        'ulPortal
        '
        Me.ulPortal.Location = New System.Drawing.Point(3, 99)
        Me.ulPortal.Name = "ulPortal"
        Me.ulPortal.Size = New System.Drawing.Size(100, 43)
        Me.ulPortal.TabIndex = 16
        Me.ulPortal.Text = "Portal Request"
        '
        'utxPortalRequest
        '
        Me.utxPortalRequest.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.utxPortalRequest.Location = New System.Drawing.Point(3, 115)
        Me.utxPortalRequest.Multiline = True
        Me.utxPortalRequest.Name = "utxPortalRequest"
        Me.utxPortalRequest.Size = New System.Drawing.Size(348, 87)
        Me.utxPortalRequest.TabIndex = 17
        '
        'amcWOHeader
        '
        Me.amcWOHeader.BackColor = System.Drawing.Color.White
        Me.amcWOHeader.BannerImage = Nothing
        Me.amcWOHeader.BannerLabelText = Nothing
        Me.amcWOHeader.BannerVisible = False
        Me.amcWOHeader.Caption = Nothing
        Me.amcWOHeader.DefaultCustomDisplayDataset = Nothing
        Me.amcWOHeader.DontRetrieveDropDown = Nothing
        Me.amcWOHeader.Location = New System.Drawing.Point(157, 163)
        Me.amcWOHeader.ModelState = Nothing
        Me.amcWOHeader.Name = "amcWOHeader"
        Me.amcWOHeader.ShowBannerCaption = False
        Me.amcWOHeader.ShowCaption = False
        Me.amcWOHeader.ShowCardView = True
        Me.amcWOHeader.ShowImageSelectorOnByteField = True
        Me.amcWOHeader.Size = New System.Drawing.Size(113, 85)
        Me.amcWOHeader.TabIndex = 13
        Me.amcWOHeader.Visible = False
        '
        'UltraLabel3
        '
        Me.UltraLabel3.Location = New System.Drawing.Point(105, 60)
        Me.UltraLabel3.Name = "UltraLabel3"
        Me.UltraLabel3.Size = New System.Drawing.Size(113, 23)
        Me.UltraLabel3.TabIndex = 18
        Me.UltraLabel3.Text = "Alt Order Number"
        '
        'utxAltOrderNumber
        '
        Me.utxAltOrderNumber.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.utxAltOrderNumber.Location = New System.Drawing.Point(224, 62)
        Me.utxAltOrderNumber.Name = "utxAltOrderNumber"
        Me.utxAltOrderNumber.Size = New System.Drawing.Size(128, 21)
        Me.utxAltOrderNumber.TabIndex = 19
        '
        'WorkOrderHeaderTopControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.utxAltOrderNumber)
        Me.Controls.Add(Me.UltraLabel3)
        Me.Controls.Add(Me.utxPortalRequest)
        Me.Controls.Add(Me.ulPortal)
        Me.Controls.Add(Me.UltraLabel2)
        Me.Controls.Add(Me.utxDueDate)
        Me.Controls.Add(Me.utxWorkOrderDescription)
        Me.Controls.Add(Me.utxWorkOrderNumber)
        Me.Controls.Add(Me.ulDescription)
        Me.Controls.Add(Me.ulNumber)
        Me.Controls.Add(Me.UltraLabel1)
        Me.Controls.Add(Me.btnWorkOrder)
        Me.Controls.Add(Me.ugrdWorkOrder)
        Me.Controls.Add(Me.uceWorkFlow)
        Me.Controls.Add(Me.utxWorkFlowSelection)
        Me.Controls.Add(Me.amcWOHeader)
        Me.Name = "WorkOrderHeaderTopControl"
        Me.Size = New System.Drawing.Size(363, 318)
        CType(Me.utxWorkFlowSelection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utxWorkOrderNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utxWorkOrderDescription, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.uceWorkFlow, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ugrdWorkOrder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utxDueDate, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utxPortalRequest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.utxAltOrderNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnWorkOrder As Infragistics.Win.Misc.UltraButton
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ulNumber As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ulDescription As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents utxWorkFlowSelection As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents utxWorkOrderNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents utxWorkOrderDescription As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents uceWorkFlow As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents ugrdWorkOrder As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents amcWOHeader As AddModifyDisplayControl
    Friend WithEvents ToolTipMgr As System.Windows.Forms.ToolTip
    Friend WithEvents utxDueDate As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ulPortal As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents utxPortalRequest As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel3 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents utxAltOrderNumber As Infragistics.Win.UltraWinEditors.UltraTextEditor

End Class
