' Provides the edit window for a custom report template, with ribbon buttons that change the grid
' lines, cell borders, rows and columns of the template shown in its detail form. GetSettings
' builds the ribbon before the instance exists: a main tab, plus a "Row / Column Management"
' sub-tab keyed RowColumnTab. Each tool click arrives in ManageCustomActions and is dispatched by
' key to FrmDetailTemplate. The grid-line buttons only store a style in m_borderStyle, which later
' border-button clicks apply. The TemplateSelectionChanged handler goes the other way and copies
' the selected template's row settings back onto the ribbon's state buttons.
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS
Imports Unique.CAIRS.Core.Business.CustomReport.Base.Action
Imports CAIRS.UI.Utilities
Imports Unique.Utilities

Public Class FrmCustomReportTemplateMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Tool keys for the ribbon; each Public constant must match the key used both when the tool is
    ''' added in GetSettings and in the Select Case of ManageCustomActions, or a click falls through
    ''' to the base form.
    ''' </summary>
    Private Class CustomKeys
        Class Ribbon
            Public Const RowColumnTab As String = "RowColumnTab"
        End Class
        Class GridLineStyle
            Private Const ClassName As String = "GridLineStyle"
            Public Const GroupName As String = "GridLineStyleGroup"
            Public Const SingleLine As String = "GridLineStyleSingle"
            Public Const DoubleLine As String = "GridLineStyleDouble"
            Public Const None As String = "GridLineStyleNone"
        End Class
        Class Border
            Private Const ClassName As String = "Border"
            Public Const GroupName As String = "BorderGroup"
            Public Const Left As String = "BorderLeft"
            Public Const Right As String = "BorderRight"
            Public Const Top As String = "BorderTop"
            Public Const Bottom As String = "BorderBottom"
            Public Const All As String = "BorderAll"
        End Class
        Class RowProperties
            Private Const ClassName As String = "Row"
            Public Const GroupName As String = "RowGroup"
            Public Const KeepWithPrevious As String = "RowKeepWithPrevious"
            Public Const IncludeOnFirstPageOnly As String = "RowIncludeOnFirstPageOnly"
            Public Const IncludeOnLastPageOnly As String = "RowIncludeOnLastPageOnly"
            Public Const AllowAutomaticShrinking As String = "RowAllowAutomaticShrinking"
            Public Const SkipIfNoData As String = "RowSkipIfNoData"
        End Class
        Class GridRowActions
            Private Const ClassName As String = "GridRowActions"
            Public Const GroupName As String = "GridRowActionsGroup"
            Public Const InsertAboveSelection As String = "GridRowActionsInsertAboveSelection"
            Public Const InsertBelowSelection As String = "GridRowActionsInsertBelowSelection"
            Public Const DeleteSelectedRows As String = "GridRowActionsDeleteSelectedRows"
        End Class
        Class GridColumnActions
            Private Const ClassName As String = "GridColumnActions"
            Public Const GroupName As String = "GridColumnActionsGroup"
            Public Const InsertBeforeSelection As String = "GridColumnActionsInsertBeforeSelection"
            Public Const InsertAfterSelection As String = "GridColumnActionsInsertAfterSelection"
            Public Const DeleteSelectedColumns As String = "GridColumnActionsDeleteSelectedColumns"
        End Class
        Class TemplateActions
            Private Const ClassName As String = "TemplateActions"
            Public Const GroupName As String = "TemplateActionsGroup"
            Public Const Copy As String = "TemplateActionsCopy"
            ''' <summary>
            ''' No Case in ManageCustomActions matches this key, so an Export click reaches
            ''' MyBase.ManageCustomActions.
            ''' </summary>
            Public Const ExportXML As String = "ExportXMLDataKey"
        End Class
    End Class
    ''' <summary>
    ''' Grid-line style picked last on the ribbon; border buttons apply this value rather than a
    ''' style of their own.
    ''' </summary>
    Private m_borderStyle As Common.Def.UIConcepts.Grid.Border.Style

    ''' <summary>
    ''' The constructor passes displayOption to GetSettings, which passes it on to the main tab's
    ''' ToolHelper.
    ''' </summary>
    Public Sub New(p_callBack As FrmGenericEditMain.Callback, displayOption As Long, deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared because it runs inside the MyBase.New argument list, before the
        ' instance is usable.
        MyBase.New(p_callBack, Manager.TemplateActions, GetSettings(displayOption), deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_borderStyle = Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.SingleLine
        ' Checks the Single Line tool so the ribbon matches the initial m_borderStyle value set
        ' just above.
        Me.ToolBar.UpdateToolCheckedValue(CustomKeys.GridLineStyle.SingleLine)
    End Sub

    ''' <summary>
    ''' Builds the ribbon description as two ToolHelpers: the returned main tab, and a row/column
    ''' helper attached through ToolHelperSubTabs. Tools are added between BeginNewGroup and
    ''' FinishNewGroup calls, which fix the group key and caption.
    ''' </summary>
    Private Shared Function GetSettings(displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper

        Dim result As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Custom Report Template", displayOption)
        ' Adds the XML export option to the main tab; its ExportXML button has no Case of its own
        ' in ManageCustomActions.
        result.IncludeXMLExportOption = True

        With result
            .BeginNewGroup()
            ' The three grid-line tools are state buttons that all pass "StaySelected"; their keys
            ' are the ones ManageCustomActions maps onto m_borderStyle.
            .AddStateButtonTool(CustomKeys.GridLineStyle.SingleLine, "Single Line", My.Resources.Images.Grid_Thin_Line_16, RibbonToolSize.Normal, , "StaySelected", False)
            .AddStateButtonTool(CustomKeys.GridLineStyle.DoubleLine, "Double Line", My.Resources.Images.Grid_Double_Line_16, RibbonToolSize.Normal, , "StaySelected", False)
            .AddStateButtonTool(CustomKeys.GridLineStyle.None, "None", My.Resources.Images.Grid_No_Line_16, RibbonToolSize.Default, , "StaySelected", False)
            .FinishNewGroup(CustomKeys.GridLineStyle.GroupName, "Grid Lines", False)
            .BeginNewGroup()
            .AddButtonTool(CustomKeys.Border.Left, "Left", My.Resources.Images.Border_Left_32, RibbonToolSize.Large)
            .AddButtonTool(CustomKeys.Border.Right, "Right", My.Resources.Images.Border_Right_32, RibbonToolSize.Large)
            .AddButtonTool(CustomKeys.Border.Top, "Top", My.Resources.Images.Border_Top_32, RibbonToolSize.Large)
            .AddButtonTool(CustomKeys.Border.Bottom, "Bottom", My.Resources.Images.Border_Bottom_32, RibbonToolSize.Large)
            .AddButtonTool(CustomKeys.Border.All, "All", My.Resources.Images.Border_All_Edges_32, RibbonToolSize.Large)
            .FinishNewGroup(CustomKeys.Border.GroupName, "Update Border", False)
            .BeginNewGroup()
            .AddButtonTool(CustomKeys.TemplateActions.Copy, "Copy", My.Resources.Images.Report_Template_Add_32, RibbonToolSize.Large)

            ' Export
            Dim image As Bitmap = IconHelper.GetIconFromWindows("file.xml", False)
            .AddButtonTool(CustomKeys.TemplateActions.ExportXML, "Export", image, RibbonToolSize.Large)
            ' Unlike the other groups, this one uses a literal string as its group key, not a
            ' CustomKeys constant.
            .FinishNewGroup("Template Actions", "Template Actions", False)
        End With


        ' The sub-tab gets 0 for its display option instead of the caller's displayOption.
        Dim RowColumns As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("Row / Column Management", 0)
        With RowColumns
            Dim MoreInfo As String

            .BeginNewGroup()
            ' These row-property state buttons pass no image or size and carry a long tooltip
            ' text; their Checked state is what ManageCustomActions forwards to the detail form.
            .AddStateButtonTool(CustomKeys.RowProperties.KeepWithPrevious, "Keep With Previous Data",,, "When data for multiple records is added to multiple rows, this option allows those new rows to be kept together so that the data is in one continuous list instead of two separate lists.")

            ' The first-page and last-page tooltips share one text and differ only in the page
            ' word, so they are built by LastFirstPageDescription.
            MoreInfo = LastFirstPageDescription("first")
            .AddStateButtonTool(CustomKeys.RowProperties.IncludeOnFirstPageOnly, "Include on First Page Only",,, MoreInfo)

            MoreInfo = LastFirstPageDescription("last")
            .AddStateButtonTool(CustomKeys.RowProperties.IncludeOnLastPageOnly, "Include on Last Page Only",,, MoreInfo)

            .AddStateButtonTool(CustomKeys.RowProperties.AllowAutomaticShrinking, "Shrinkable",,, "When rows are added to the report during report creation, this option causes the selected row to shrink in height so that the report stays the same length, if possible.")
            .AddStateButtonTool(CustomKeys.RowProperties.SkipIfNoData, "Skip if No Data",,, "When rows are added to the report during report creation, this option causes the selected row to be skipped if there is no data in that row.  This helps to prevent blank rows when there are multiple records being generated for a row.")
            .FinishNewGroup(CustomKeys.RowProperties.GroupName, "Row Properties", False)

            .BeginNewGroup()
            .AddButtonTool(CustomKeys.GridRowActions.InsertAboveSelection, "Insert Row Above Selection", My.Resources.Images.Report_Template_Add_16, RibbonToolSize.Default)
            .AddButtonTool(CustomKeys.GridRowActions.InsertBelowSelection, "Insert Row Below Selection", My.Resources.Images.Report_Template_Add_16, RibbonToolSize.Default)
            .AddButtonTool(CustomKeys.GridRowActions.DeleteSelectedRows, "Delete Selected Rows", My.Resources.Images.Report_Template_Delete_16, RibbonToolSize.Default)
            .FinishNewGroup(CustomKeys.GridRowActions.GroupName, "Grid Row Actions", False)

            .BeginNewGroup()
            .AddButtonTool(CustomKeys.GridColumnActions.InsertBeforeSelection, "Insert Column Before Selection", My.Resources.Images.Report_Template_Add_16, RibbonToolSize.Default)
            .AddButtonTool(CustomKeys.GridColumnActions.InsertAfterSelection, "Insert Column After Selection", My.Resources.Images.Report_Template_Add_16, RibbonToolSize.Default)
            .AddButtonTool(CustomKeys.GridColumnActions.DeleteSelectedColumns, "Delete Selected Columns", My.Resources.Images.Report_Template_Delete_16, RibbonToolSize.Default)
            .FinishNewGroup(CustomKeys.GridColumnActions.GroupName, "Grid Column Actions", False)

            ' RibbonKey gives this sub-tab the RowColumnTab key.
            .RibbonKey = CustomKeys.Ribbon.RowColumnTab
        End With
        result.ToolHelperSubTabs.Add(RowColumns)
        Return result
    End Function

    ''' <summary>
    ''' Builds tooltip text that names the header setting after its schema field. The field name has
    ''' its underscores replaced by spaces, so Header_Last_First_Page reads "Header Last First
    ''' Page". For whichPage = "first", the text says the data "will be printed on the first page
    ''' only".
    ''' </summary>
    Private Shared Function LastFirstPageDescription(whichPage As String) As String

        Return "When the " & _
            Replace(Common.Schema.CustomReportTemplateMain.Fields.Header_Last_First_Page.ToString, "_", " ") & _
            " setting for the report is True, and this setting is checked, then this data will be printed on the " & _
            whichPage & " page only.  If the data for this row is too much to fit on a single page, then the " & _
            "page will extend beyond its borders.  This setting is generally used for displaying totals."

    End Function

    ''' <summary>
    ''' Checks to see if the action key is one of the custom ones handled
    ''' by this form.  If it is, process it, otherwise pass it on to the base form.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Dispatches on the clicked tool's key. The grid-line keys only update m_borderStyle. The
        ' border keys send that stored style, with an edge, to the selected cells, so Double Line
        ' followed by Top gives the top edges of the selected cells a double line. Any key without
        ' a Case here goes to the base form.
        Dim actionKey As String = e.Tool.Key

        Select Case actionKey
            Case CustomKeys.GridLineStyle.SingleLine
                Me.m_borderStyle = Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.SingleLine
            Case CustomKeys.GridLineStyle.DoubleLine
                Me.m_borderStyle = Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.DoubleLine
            Case CustomKeys.GridLineStyle.None
                Me.m_borderStyle = Unique.CAIRS.Common.Def.UIConcepts.Grid.Border.Style.None

            Case CustomKeys.Border.Left
                FrmDetailTemplate.SetTemplateBorderStyleForSelectedCells(
                    Unique.CAIRS.UI.CustomReport.Controls.CellBorder.Edge.Left, Me.m_borderStyle)
            Case CustomKeys.Border.Right
                FrmDetailTemplate.SetTemplateBorderStyleForSelectedCells(
                    Unique.CAIRS.UI.CustomReport.Controls.CellBorder.Edge.Right, Me.m_borderStyle)
            Case CustomKeys.Border.Top
                FrmDetailTemplate.SetTemplateBorderStyleForSelectedCells(
                    Unique.CAIRS.UI.CustomReport.Controls.CellBorder.Edge.Top, Me.m_borderStyle)
            Case CustomKeys.Border.Bottom
                FrmDetailTemplate.SetTemplateBorderStyleForSelectedCells(
                    Unique.CAIRS.UI.CustomReport.Controls.CellBorder.Edge.Bottom, Me.m_borderStyle)
            Case CustomKeys.Border.All
                FrmDetailTemplate.SetTemplateBorderStyleForSelectedCells(
                    Unique.CAIRS.UI.CustomReport.Controls.CellBorder.Edge.All, Me.m_borderStyle)

            Case CustomKeys.TemplateActions.Copy
                CopyTemplate()

            ' The toolbar handles the state button's check toggle, so Checked already holds the
            ' new value that is applied to every selected row.
            Case CustomKeys.RowProperties.KeepWithPrevious
                FrmDetailTemplate.SetTemplateRowKeepWithPrevForSelectedRows(GetStateToolFromTool(e.Tool).Checked)

            ' The first-page-only tool is wired to SetTemplateRowSubTotalPrevForSelectedRows, and
            ' the last-page-only tool below to SetTemplateRowTotalPrevForSelectedRows.
            Case CustomKeys.RowProperties.IncludeOnFirstPageOnly
                FrmDetailTemplate.SetTemplateRowSubTotalPrevForSelectedRows(GetStateToolFromTool(e.Tool).Checked)

            Case CustomKeys.RowProperties.IncludeOnLastPageOnly
                FrmDetailTemplate.SetTemplateRowTotalPrevForSelectedRows(GetStateToolFromTool(e.Tool).Checked)

            Case CustomKeys.RowProperties.AllowAutomaticShrinking
                FrmDetailTemplate.SetTemplateRowAllowAutomaticShrinkingSelectedRows(GetStateToolFromTool(e.Tool).Checked)

            Case CustomKeys.RowProperties.SkipIfNoData
                FrmDetailTemplate.SetTemplateRowSkipIfNoDataSelectedRows(GetStateToolFromTool(e.Tool).Checked)

            ' Row and column inserts and deletes take no arguments; the detail form works from its
            ' current selection.
            Case CustomKeys.GridRowActions.InsertAboveSelection
                FrmDetailTemplate.SetTemplateRowActionInsertAboveSelection()
            Case CustomKeys.GridRowActions.InsertBelowSelection
                FrmDetailTemplate.SetTemplateRowActionInsertBelowSelection()
            Case CustomKeys.GridRowActions.DeleteSelectedRows
                FrmDetailTemplate.SetTemplateRowActionDeleteSelectedRows()

            Case CustomKeys.GridColumnActions.InsertBeforeSelection
                FrmDetailTemplate.SetTemplateColumnActionInsertBeforeSelection()
            Case CustomKeys.GridColumnActions.InsertAfterSelection
                FrmDetailTemplate.SetTemplateColumnActionInsertAfterSelection()
            Case CustomKeys.GridColumnActions.DeleteSelectedColumns
                FrmDetailTemplate.SetTemplateColumnActionDeleteSelectedColumns()

            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Copies the current record by handing its GUID to the controller under CopyKey. It then opens
    ''' the copy in a new edit window. Any exception, including an empty returned GUID, is reported
    ''' in an error form and no window opens.
    ''' </summary>
    Private Sub CopyTemplate()
        Try

            ' a copied template does not use the current template master
            If Me.HasChanges Then
                ' If the user declines to continue at the save prompt, nothing is copied.
                If Not PromptSaveBeforeContinue(False) Then Exit Sub
            End If
            Dim lModelState As New ModelState(Manager.TemplateActions.CopyKey)
            ' The same "GUID" entry carries the source record in and is read back after
            ' TransferControl as the reference to the new record.
            lModelState.HashTable("GUID") = m_frmDetails.GuidFieldValue
            WinController.TransferControl(lModelState)

            Dim newGuid As Guid = GuidHelper.ObjectToGuid(lModelState.HashTable("GUID"))

            ' An empty GUID means no new record reference came back, so the copy cannot be opened.
            If newGuid = Guid.Empty Then
                Throw New ApplicationException("A reference to the new record was not returned.  The action may or may not have been successful.")
            End If

            ' The new window is built with display option 0 but reuses this form's callback and
            ' delete function.
            Dim frmCustomTmplate As New FrmCustomReportTemplateMain(m_callBack, 0, m_deleteFunction)
            frmCustomTmplate.ShowForm(newGuid)

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Typed view of m_frmDetails; CType throws InvalidCastException if m_frmDetails holds some
    ''' other detail form type.
    ''' </summary>
    Private ReadOnly Property FrmDetailTemplate() As FrmCustomReportTemplateDetail
        Get
            Return CType(m_frmDetails, FrmCustomReportTemplateDetail)
        End Get
    End Property
    ''' <summary>
    ''' The detail form is also stored in the WithEvents field m_frmTemplateDetail, which connects
    ''' its TemplateSelectionChanged event to the handler below.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmTemplateDetail = New FrmCustomReportTemplateDetail
        Return m_frmTemplateDetail
    End Function

    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        MyBase.ShowForm_SetOtherDefaultFieldValues()
        ' Preselects the hidden System_ID drop list (set only when a record is created) from the
        ' toolbar's display option, converted to Short as the key of its SystemID item.
        m_frmDetails.CurrentFieldValue(Common.Schema.CustomReportTemplateMain.Fields.System_ID.ToString, False) = CType(m_Toolbar.SettingsToolHelper.FormDisplayOptions, Short)
    End Sub

    ''' <summary>
    ''' Holds the detail form made in CreateDetailsForm; WithEvents is what binds the Handles clause
    ''' below.
    ''' </summary>
    Private WithEvents m_frmTemplateDetail As FrmCustomReportTemplateDetail
    ''' <summary>
    ''' Copies the selected template's OtherRowSettings onto the five row-property state buttons.
    ''' Without this sync, the checkboxes would show the previous selection, and the next click
    ''' would send the wrong Checked value to the new selection.
    ''' </summary>
    Private Sub m_frmTemplateDetail_TemplateSelectionChanged(sender As Object, e As FrmCustomReportTemplateDetail.TemplateSelectionChangedEventArgs) Handles m_frmTemplateDetail.TemplateSelectionChanged
        Me.ToolBar.SetToolCheckedState(CustomKeys.RowProperties.KeepWithPrevious, e.Template.Interaction.OtherRowSettings.KeepWithPrev)
        Me.ToolBar.SetToolCheckedState(CustomKeys.RowProperties.IncludeOnFirstPageOnly, e.Template.Interaction.OtherRowSettings.IncludeOnFirstPageOnly)
        Me.ToolBar.SetToolCheckedState(CustomKeys.RowProperties.IncludeOnLastPageOnly, e.Template.Interaction.OtherRowSettings.IncludeOnLastPageOnly)
        Me.ToolBar.SetToolCheckedState(CustomKeys.RowProperties.AllowAutomaticShrinking, e.Template.Interaction.OtherRowSettings.AllowAutomaticShrinking)
        Me.ToolBar.SetToolCheckedState(CustomKeys.RowProperties.SkipIfNoData, e.Template.Interaction.OtherRowSettings.SkipIfNoData)
    End Sub
End Class
