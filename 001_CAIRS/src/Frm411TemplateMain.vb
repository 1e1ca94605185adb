' Runs the editor window for a 411 interface template. GetSettings builds a ribbon with a Show
' group and an Interface group, and ManageCustomActions routes clicks on those tools to the site
' association and column mapping child forms. Each child form is created once, on first need, as
' an MDI child loaded with the current record's GUID. The same instance then serves both the
' display buttons and the Create Files run. Create Files builds a column map, then checks the
' template data and the associated sites. It hands a model state to WinController and then runs
' the export. SaveAll saves the details, then the sites, then the column mapping, and stops at the
' first failure.
Imports Microsoft.SqlServer.MessageBox

Partial Public Class Frm411TemplateMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Tool keys. GetSettings creates tools under these keys and ManageCustomActions matches clicks
    ''' against them, so both sides change together when a value is edited.
    ''' </summary>
    Private Class CustomKeys
        Public Const GeneralSettings As String = "GeneralSettings"
        Public Const RecordAssociations As String = "RecordAssociations"        'Begin Settings button section 6/11/10

        Public Const ViewSites As String = "ViewSites"
        Public Const SelectAllSite As String = "SelectAllSite"
        Public Const UnselectAllSite As String = "UnselectAllSite"
        Public Const CreateFiles As String = "CreateFiles"
        Public Const ColumnMapping As String = "ColumnMapping"
    End Class

    ''' <summary>
    ''' Each value is passed to FinishNewGroup as both the group key and its caption.
    ''' </summary>
    Private Class CustomGroup
        Public Const Show As String = "Show"
        Public Const [Interface] As String = "Interface"
    End Class

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' GetSettings is Shared because its result is an argument to MyBase.New, where no instance
    ''' members can be used yet.
    ''' </summary>
    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, _
        ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        MyBase.New(p_callBack, String.Empty, String.Empty, _
        "Interface411.SELECT", "Interface411.UPDATE", deleteFunction, GetSettings(displayOption))
        'This call is required by the Windows Form Designer.
        m_deleteFunction = deleteFunction
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

#Region " Display Behavior & Settings"

    ''' <summary>
    ''' Reads the Use_Phone_Book field's current value from the details form's control, so it
    ''' reflects edits that have not been saved.
    ''' </summary>
    Friend ReadOnly Property Use_PhoneBook() As Boolean
        Get
            Return Me.m_frmDetails.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.Interface411.Fields.Use_Phone_Book.ToString, True)
        End Get
    End Property

    ''' <summary>
    ''' Builds the ribbon definition that the base form receives in its constructor, using the
    ''' caller's display option.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim toolHelper As New ControlUtilities.UltraToolbar.ToolHelper("411 Interface", displayOption)
        toolHelper.HideRefreshAction = True
        toolHelper.FormDisplayOptions = displayOption

        ' Begin Settings button Section 1/27/09
        toolHelper.BeginNewGroup()
        toolHelper.AddStateButtonTool(CustomKeys.GeneralSettings, "General Settings", _
        My.Resources.Images.Sync_411Interface_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)


        ' The Sites tool is a segmented state button. Clicking its main part raises ViewSites, and
        ' its dropdown holds the Select All and Unselect All items added below.
        Dim tool As Infragistics.Win.UltraWinToolbars.PopupMenuTool = toolHelper.AddPopupMenuTool(CustomKeys.ViewSites, _
              "Sites", My.Resources.Images.Sites_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)

        toolHelper.AddToolToPopupMenu(tool, CustomKeys.SelectAllSite, _
                                        "Select All Sites", My.Resources.Images.Select_All_Sites, Nothing)
        toolHelper.AddToolToPopupMenu(tool, CustomKeys.UnselectAllSite, _
                                        "Unselect All Sites", My.Resources.Images.Unselect_All_Sites, Nothing)

        toolHelper.AddStateButtonTool(CustomKeys.ColumnMapping, "Column Mapping", My.Resources.Images.Sync_ImportExternalData_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)

        toolHelper.FinishNewGroup(CustomGroup.Show, CustomGroup.Show)
        ' End Settings button Section 1/27/09

        ' Begin Interface button section 1/28/09
        toolHelper.BeginNewGroup()

        toolHelper.AddButtonTool(CustomKeys.CreateFiles, "Create Files", _
                    My.Resources.Images.Sync_911Interface_Run_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large)
        toolHelper.FinishNewGroup(CustomGroup.[Interface], CustomGroup.[Interface])
        ' End Interface button section 1/28/09


        Return toolHelper
    End Function


    ''' <summary>
    ''' Any key not matched here falls through to the base form, so the standard edit actions still
    ''' work.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.GeneralSettings
                ShowDetailsFromRibbon()

            Case CustomKeys.ViewSites
                ShowSites()

            ' ShowSites runs first so the site form exists. Without it, SelectAllSites does
            ' nothing while m_frmSiteList is Nothing.
            Case CustomKeys.SelectAllSite
                Me.ShowSites()
                Me.SelectAllSites(True)

            Case CustomKeys.UnselectAllSite
                Me.ShowSites()
                Me.SelectAllSites(False)

            Case CustomKeys.ColumnMapping
                ShowColumnMapping()

            Case CustomKeys.CreateFiles
                ' An empty mapping stops the run here, before any template or site check.
                Dim tblColMap As DataTable = PrepareColumnMapping()
                If tblColMap.Rows.Count = 0 Then
                    DisplayMessage.ShowMessage("Column Mapping is required in order to create a 411 file.")
                    Exit Sub

                Else
                    CreateInterface(tblColMap)
                End If

            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private m_frm411InterfaceTemplate As Frm411TemplateDetails

    ''' <summary>
    ''' Column Map Details form that refines data, maps and validates a DataTable for create interface usage
    ''' </summary>
    ''' <remarks></remarks>
    Private m_frmColMap As Frm411TemplateColumnMapDetail

    ''' <summary>
    ''' Creates the mapping form without showing it, so a map can be built even if the user never
    ''' opened it. Because ShowColumnMapping shares this instance, unsaved edits made there are
    ''' used.
    ''' </summary>
    Private Function PrepareColumnMapping() As DataTable
        ' Validate the column mapping is ready for create interface by running the common methods
        If m_frmColMap Is Nothing Then
            m_frmColMap = New Frm411TemplateColumnMapDetail()
            m_frmColMap.MdiParent = Me
            m_frmColMap.LoadDetails(Me.GuidFieldValue)
        End If

        Return m_frmColMap.Create_ColMap_From_WindowsForm()
    End Function


    Private m_Template411 As Guid
    Private m_sender As Object
    Private m_e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs

    Private Function AmcDetailDisplayData() As System.Data.DataSet
        Return m_frm411InterfaceTemplate.amcDetails.DisplayData
    End Function

    ''' <summary>
    ''' Returns True only when the export finishes. It returns False if WinController declines or
    ''' anything throws. The ApplicationExceptions raised below are caught and shown as warnings.
    ''' </summary>
    Private Function CreateInterface(ByVal tblColMap As System.Data.DataTable) As Boolean

        Try
            Dim o411CreateHelper As New Unique.CAIRS.Common.Helpers.Export.Interface411(AmcDetailDisplayData)
            ' False means the details form's display data holds no template row to export from.
            If o411CreateHelper.SetCurrentRowToFirstRow = False Then
                Throw New ApplicationException("There is no template available to run the 411 interface from.")
            End If

            Dim mydt As DataTable = SiteAssocDataTable()
            If mydt Is Nothing OrElse mydt.Rows.Count = 0 Then
                Throw New ApplicationException("Site(s) need to be associated before attempting to create files.")
            End If

            ' Runs before the model state is built, so failures here end up in the Catch.
            o411CreateHelper.Create411Interface_Prevalidate(False)
            Dim ms As Unique.Utilities.ModelState = o411CreateHelper.Create411Interface_CreateModelState(mydt, tblColMap, o411CreateHelper)
            ' When the transfer is declined, the run ends quietly, with no export and no message.
            If Not WinController.TransferControl(ms, Me) Then
                Return False
            End If
            ' BEGIN PROCESS OF GENERATING THE 411 FILE FROM DATA
            o411CreateHelper.Create411Interface_Execute(ms)
            DisplayMessage.ShowMessage("411 Interface completed.", MsgBoxStyle.Information)
            Return True

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Warning)
            Return False
        End Try

    End Function

    Private m_frmSiteList As FrmGenericSiteListAssoc

    ''' <summary>
    ''' Uses the same one-time creation as ShowSites and returns the first table of the tree's
    ''' primary data set. Unsaved site selections therefore take part in the export.
    ''' </summary>
    Private Function SiteAssocDataTable() As DataTable
        If m_frmSiteList Is Nothing Then
            m_frmSiteList = New FrmGenericSiteListAssoc(New Unique.CAIRS.Common.Actions.Interface411())
            m_frmSiteList.MdiParent = Me
            m_frmSiteList.LoadData(Me.GuidFieldValue)
        End If
        Return m_frmSiteList.TreeController.PrimaryDataSet.Tables(0)
    End Function


    ''' <summary>
    ''' Keeps a typed reference to the details form so AmcDetailDisplayData can reach its amcDetails
    ''' control.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frm411InterfaceTemplate = New Frm411TemplateDetails(m_deleteFunction)
        Return m_frm411InterfaceTemplate
    End Function

#End Region

#Region "Custom button coding 5/27/10"
    Private Sub ShowSites()
        If m_frmSiteList Is Nothing Then
            m_frmSiteList = New FrmGenericSiteListAssoc(New Unique.CAIRS.Common.Actions.Interface411())
            m_frmSiteList.MdiParent = Me
            m_frmSiteList.LoadData(Me.GuidFieldValue)
        End If
        ShowSubForm(m_frmSiteList)

    End Sub

    ''' <summary>
    ''' Does nothing if the site form was never created.
    ''' </summary>
    Private Sub SelectAllSites(ByVal selectAll As Boolean)
        If Not m_frmSiteList Is Nothing Then
            If selectAll Then
                m_frmSiteList.SelectAllSites()
            Else
                m_frmSiteList.UnselectAllSites()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the same mapping instance that PrepareColumnMapping uses, creating it on first use.
    ''' </summary>
    Private Sub ShowColumnMapping()
        If m_frmColMap Is Nothing Then
            m_frmColMap = New Frm411TemplateColumnMapDetail()
            m_frmColMap.MdiParent = Me
            m_frmColMap.LoadDetails(Me.GuidFieldValue)
        End If
        ShowSubForm(m_frmColMap)

    End Sub
#End Region

#Region " Custom Save Management & Close"

    ''' <summary>
    ''' Save all the sub pages even if not the active page, then the details
    ''' </summary>
    ''' <param name="closeAfterSave"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean

        ' The details are saved first. If that save fails, the sub forms are not saved and the
        ' window stays open.
        If m_frmDetails.HasChanges Then
            Dim blnSaveDetails As Boolean = m_frmDetails.SaveDetails(True)
            If Not blnSaveDetails Then
                ' Cannot close without a successful save
                Return False
            End If
        End If

        If Not Me.m_frmSiteList Is Nothing Then
            ' A sub form is saved only if it was created. One that was never opened has nothing
            ' pending.
            If Not m_frmSiteList.TreeController.SaveData() Then Return False
        End If


        If Not m_frmColMap Is Nothing Then
            If Not m_frmColMap.Save_ColumnMapping() Then
                ' Cannot close without a successful save
                Return False
            End If
        End If

        ' InitCallBack and the optional close run only after every save above has succeeded.
        InitCallBack()
        If closeAfterSave Then
            Me.Close()
        End If

        Return True
    End Function


#End Region
End Class
