Imports Unique.CAIRS.Common.Actions

Public Class FrmCALTETIXConfigFileMain
    Inherits CAIRS.FrmGenericEditMain

    ''' <summary>
    ''' These keys must match the tool keys registered in GetSettings, because ManageCustomActions
    ''' dispatches on e.Tool.Key.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails = "ViewDetails"
        ''' <summary>
        ''' Handled the same as ViewDetails, so either key opens the details.
        ''' </summary>
        Public Const ViewDetailsItem = "ViewDetails.ShowItem"
        ' Data Options
        Public Const DataOptionBuildFromXML = "Build from XML File"
        Public Const DataOptionExportConfig = "Export Configuration"
        Public Const DataOptionFindReplace = "Find and Replace"
        Public Const DataOptionCopySelectedRow = "Copy Selected Row"
        Public Const DataOptionRenumberRows = "Renumber Rows"
    End Class

    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="p_callBack">The interface call back function.</param>
    ''' <param name="displayOption">Detail form is initialized to not display, or be docked to the left, right, top or bottom of the view form</param>
    ''' <param name="deleteFunction">Function to delete a record</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared because it runs inside the MyBase.New argument list, where
        ' instance members cannot yet be used.
        MyBase.New(p_callBack, New CALTETIXConfigFile, GetSettings(displayOption), deleteFunction)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Groups appear on the toolbar in the order they are begun and finished here.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        ' Initialize the Toolbar for this form
        Dim toolSettings As New ControlUtilities.UltraToolbar.ToolHelper("CALTETIX Config File", displayOption)
        With toolSettings
            .BeginNewGroup()
            .AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Switch_Files_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
            AddHistoryStateButtonTool(toolSettings)
            .FinishNewGroup("Show", "Show", False)

            ' Each Data Options button only forwards to the detail form; the work happens in
            ' FrmCALTETIXConfigFileDetail.
            .BeginNewGroup()
            .AddButtonTool(CustomKeys.DataOptionBuildFromXML, "Build from XML File", My.Resources.Images.AutoFill_Last_Added_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .AddButtonTool(CustomKeys.DataOptionFindReplace, "Find and Replace", My.Resources.Images.History_32_Edit, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .AddButtonTool(CustomKeys.DataOptionCopySelectedRow, "Copy Selected Row", My.Resources.Images.History_32_Edit, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .AddButtonTool(CustomKeys.DataOptionRenumberRows, "Renumber Rows", My.Resources.Images.History_32_Edit, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
            .FinishNewGroup("Data Options", "Data Options", False)

            ' A new CALTETIXConfigFile is passed because the instance given to the base constructor is
            ' created inline and is not reachable from this shared function.
            AddFileAttachmentsGroup(toolSettings, New CALTETIXConfigFile)
        End With
        Return toolSettings
    End Function

    ''' <summary>
    ''' Keys not matched here, such as the history and attachment tools, are passed on to the base
    ''' class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetails(True)
            Case CustomKeys.DataOptionBuildFromXML
                m_frmCALTETIXDetail.BuildFromXMLFile()
            Case CustomKeys.DataOptionExportConfig
                m_frmCALTETIXDetail.ExportConfigToFile()
            Case CustomKeys.DataOptionFindReplace
                m_frmCALTETIXDetail.FindAndReplace()
            Case CustomKeys.DataOptionCopySelectedRow
                m_frmCALTETIXDetail.CopySelectedRow()
            Case CustomKeys.DataOptionRenumberRows
                m_frmCALTETIXDetail.RenumberRows()
            Case Else
                ' Call base class version of this function
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Typed reference to the detail form, kept so the data option actions can call methods that
    ''' FrmGenericEditDetails does not expose.
    ''' </summary>
    Private m_frmCALTETIXDetail As FrmCALTETIXConfigFileDetail
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' Stored before returning so ManageCustomActions uses the same detail form the base class
        ' displays.
        m_frmCALTETIXDetail = New FrmCALTETIXConfigFileDetail()
        Return m_frmCALTETIXDetail
    End Function


End Class
