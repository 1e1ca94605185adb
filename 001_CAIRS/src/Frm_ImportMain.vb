' Provides the window for editing an import project as an MDI parent built on the generic edit
' main form. It hosts a general details form and lazily created child forms for source data, field
' association and import conversion, and switches between them from ribbon buttons. GetSettings
' defines the ribbon while the constructor runs, and ManageCustomActions routes each click by tool
' key. Much of the behaviour depends on the action key read from the first row of the details
' dataset. The association form, help text and the insert-begin model state all come from that
' key, and the cached association form and model state are rebuilt when it differs from the key
' last used.
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.ClientFacade
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CoreBase.ActionBase
Imports System.Windows.Forms

Public Class Frm_ImportMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Tool keys shared by GetSettings, which registers the tools, and ManageCustomActions, which
    ''' dispatches on e.Tool.Key, so a key must match in both places. GroupHelp is also the group
    ''' key passed to EnableRibbonActionsByGroup when the help group is toggled.
    ''' </summary>
    Private Class CustomKeys

        Public Const ViewAssociation As String = "ViewAssociation"
        Public Const ViewSourceData As String = "ViewSourceData"
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewImport As String = "ViewImport"
        Public Const ViewConnectionStringBuilder As String = "ViewConnectionStringBuilder"
        Public Const ViewHelp As String = "ViewHelp"
        Public Const GroupHelp As String = "GroupHelp"
        Public Const DetailedLookupErrorReportPopup As String = "DetailedLookupErrorReportPopup" 'support memory intensive button.
        Public Const DetailedLookupErrorReportCheckbox As String = "DetailedLookupErrorReportCheckbox" 'support memory intensive button.
    End Class

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' GetSettings is Shared so it can be evaluated inside the MyBase.New argument list, before
        ' this instance exists.
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.Import(), GetSettings(displayOption), deleteFunction)

        InitializeComponent()
    End Sub

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal restrictedActionClassName As String)
        MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.Import(), GetSettings(displayOption), deleteFunction)

        InitializeComponent()

        ' Assigned after base construction. CreateDetailsForm passes this value to the details
        ' form, so it must be set before that method runs.
        m_restrictedActionClassName = restrictedActionClassName
    End Sub

    ''' <summary>
    ''' Builds three ribbon groups in order: Show with the four view buttons, Utility with the
    ''' connection string builder and the report popup, and Help. Each group must be opened with
    ''' BeginNewGroup and closed with FinishNewGroup before the next one starts.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Long) As ControlUtilities.UltraToolbar.ToolHelper
        Dim settings As New ControlUtilities.UltraToolbar.ToolHelper("Import", displayOption)
        settings.FormDisplayOptions = displayOption

        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Building_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewSourceData, "Source Data", My.Resources.Images.Sites_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewAssociation, "Association", My.Resources.Images.Frames_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.AddStateButtonTool(CustomKeys.ViewImport, "Import", My.Resources.Images.Sites_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        settings.FinishNewGroup("Show", "Show", False)

        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewConnectionStringBuilder, "Connection String Builder", My.Resources.Images.Sites_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        'support memory intensive button.
        Dim popup As PopupMenuTool = settings.AddPopupMenuTool(CustomKeys.DetailedLookupErrorReportPopup, "Detailed Lookup Errors Report", My.Resources.Images.MediaComparison_32, RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.Default)
        ' The tooltip says the report is enabled by default, which matches the True default of
        ' DetailedLookupErrorsEnabled.
        settings.AddCheckboxToolToPopupMenu(popup, CustomKeys.DetailedLookupErrorReportCheckbox, "Build Report", Nothing, "Enable this by default. This report consumes more memory. If you run into OutOfMemory errors, disable this report.", True)
        settings.FinishNewGroup("Utility", "Utility", False)

        settings.BeginNewGroup()
        settings.AddStateButtonTool(CustomKeys.ViewHelp, "Help", My.Resources.Images.Subscriber_Help_32, RibbonToolSize.Large, Nothing, "StaySelected", False)
        ' The group is registered under GroupHelp rather than a caption so the ActionKeyChanged
        ' handler can enable or disable it by that key.
        settings.FinishNewGroup(CustomKeys.GroupHelp, "Help", False)

        Return settings
    End Function

    ''' <summary>
    ''' Builds a security group rooted on the Import action, then adds the three import dependency
    ''' actions and whatever FrmActivityLogByRecord.RelatedActionsAdd contributes.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.CAIRS.Common.Actions.ActionSecurityGroup
        Dim group As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Import())

        With group
            .AddActionClass(New Unique.CAIRS.Common.Actions.ImportDependencyAssociation(), "Import Dependency Association")
            .AddActionClass(New Unique.CAIRS.Common.Actions.ImportDependencyQuery(), "Import Dependency Query")
            .AddActionClass(New Unique.CAIRS.Common.Actions.ImportFieldAssociation(), "Import Field Association")
        End With

        FrmActivityLogByRecord.RelatedActionsAdd(group)
        Return group
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                Call ShowGeneralDetails()
            Case CustomKeys.ViewAssociation
                Call ShowAssociation()
            Case CustomKeys.ViewSourceData
                Call ShowSourceData()
            Case CustomKeys.ViewImport
                Call ShowImport()
            Case CustomKeys.ViewConnectionStringBuilder
                Call ShowConnectionStringBuilder()
            Case CustomKeys.DetailedLookupErrorReportCheckbox
                ' Copies the checkbox state into DetailedLookupErrorsEnabled. The cast requires
                ' the clicked tool to be a StateButtonTool, otherwise an InvalidCastException is
                ' raised.
                DetailedLookupErrorsEnabled = CType(e.Tool, StateButtonTool).Checked
            Case CustomKeys.ViewHelp
                Call ShowHelp()
        End Select
    End Sub

    Private m_restrictedActionClassName As String = Nothing
    ''' <summary>
    ''' The new details form is also kept in m_Frm_ImportDetails, whose WithEvents declaration wires
    ''' up the ActionKeyChanged handler at the end of the class.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails

        '// NOTE: m_frmDetails is managed in the GenericEditMain class, we do not want to 
        '// create another one, or interrupt the communication between these to which was created
        '// in OnLoad (type created via factory)

        m_Frm_ImportDetails = New Frm_ImportDetails(m_deleteFunction, m_restrictedActionClassName)

        Return m_Frm_ImportDetails
    End Function

    Private WithEvents m_Frm_ImportDetails As Frm_ImportDetails
    Private m_frmImportAssociationDetails As Frm_ImportAssociationDetails
    Private m_frmImportSourceDataDetails As Frm_ImportSourceDataDetails

    Private m_frmImportConversion As Frm_ImportConversion
    ''' <summary>
    ''' The action key the current association form was built for. RefreshForm resets it to Nothing.
    ''' Under VB string comparison, Nothing equals an empty string, so any non-empty key then forces
    ''' a rebuild.
    ''' </summary>
    Private m_prevActionKeyForAssociationScreen As String = ""

    'support memory intensive button.
    Public Property DetailedLookupErrorsEnabled As Boolean = True

    Private ReadOnly Property ImportActionKey() As String
        Get
            ' Reads the Action column of row 0 of table 0 in the details dataset. A missing
            ' dataset, table or row raises an exception instead of returning an empty key.
            Return StringManip.ObjectToCStr(CType(FrmDetailsValueInModelState("DataSet"), System.Data.DataSet).Tables(0).Rows(0)(Common.Schema.ImportProject.Fields.Action.ToString()))
        End Get
    End Property

    Private Sub ShowAssociation()
        Dim importActionKey As String = Me.ImportActionKey()

        ' Rejects null, empty and whitespace-only keys alike.
        If System.String.IsNullOrEmpty(importActionKey) OrElse importActionKey.Trim() = System.String.Empty Then
            DisplayMessage.ShowMessage("Must select an Action before proceeding", MsgBoxStyle.OkOnly, "Action not selected")
            Exit Sub
        End If

        ' The association form is rebuilt only when the key changes. For example, if the key moves
        ' from "Organization" to "BillingAccount", a new form is made with the new action's
        ' InsertBeginActionKey; if it stays the same, the existing form is reused.
        If m_prevActionKeyForAssociationScreen <> importActionKey Then

            If ImportActions.ActionProperty(importActionKey) Is Nothing Then
                DisplayMessage.ShowMessage(Me, "Invalid Action", "Invalid Action")
                Exit Sub
            End If

            m_prevActionKeyForAssociationScreen = importActionKey
            m_frmImportAssociationDetails = New Frm_ImportAssociationDetails(ImportActions.ActionProperty(importActionKey).InsertBeginActionKey, m_deleteFunction)
            m_frmImportAssociationDetails.FormDisplayOption = Me.FormDisplayOption
            m_frmImportAssociationDetails.MdiParent = Me
        End If

        ' Guards against the form never having been built.
        If Not m_frmImportAssociationDetails Is Nothing Then

            ' If loading fails, the general details screen is shown instead of an empty sub form.
            If Not m_frmImportAssociationDetails.LoadDetails(System.Guid.Empty) Then

                Call ShowGeneralDetails()
            Else
                Call ShowSubForm(m_frmImportAssociationDetails)
            End If
        End If
    End Sub

    Private Sub ShowGeneralDetails()
        Call ShowDetailsFromRibbon()
        ' Dock is forced back to Fill each time the general screen is shown.
        If Me.m_frmDetails.Dock <> DockStyle.Fill Then
            Me.m_frmDetails.Dock = DockStyle.Fill
        End If
    End Sub

    Private Sub ShowSourceData()
        Dim activeForm As Form = Me.ActiveMdiChild

        ' Created once and reused. Unlike the association form, it is not tied to the action key.
        If m_frmImportSourceDataDetails Is Nothing Then
            m_frmImportSourceDataDetails = New Frm_ImportSourceDataDetails(Me.m_deleteFunction)
            m_frmImportSourceDataDetails.MdiParent = Me
        End If

        If Not m_frmImportSourceDataDetails.LoadDetails(System.Guid.Empty) Then
            Call ShowGeneralDetails()
        Else
            Call ShowSubForm(m_frmImportSourceDataDetails)
        End If
    End Sub

    Private Sub ShowImport()
        Dim activeForm As Form = Me.ActiveMdiChild

        ' Created once and kept. RefreshForm and SaveAll reach this same instance.
        If m_frmImportConversion Is Nothing Then
            m_frmImportConversion = New Frm_ImportConversion
            m_frmImportConversion.MdiParent = Me
        End If

        If Not m_frmImportConversion.LoadDetails(System.Guid.Empty) Then
            Call ShowGeneralDetails()
        Else
            Call ShowSubForm(m_frmImportConversion)
        End If

        '//Loading the child form(Frm_ImportConversion) is load as minimized
        'so maximing the same and restoring it for proper resizing of data grid
        Dim lastState As System.Windows.Forms.FormWindowState = Me.WindowState
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        ' The last assignment restores the state the window had before, so the sequence changes
        ' only layout, not the visible window state.
        Me.WindowState = lastState
    End Sub

    Private Sub ShowConnectionStringBuilder()
        Dim frm As Frm_ImportConnectionDetails = New Frm_ImportConnectionDetails

        With frm
            ' Shown modally with this form as owner, so it blocks until closed.
            .ShowDialog(Me)
        End With

    End Sub

    ''' <summary>
    ''' Reloads the conversion form, then the details by GuidFieldValue. If another child is active
    ''' and an association form exists, the association form is reloaded, and an active conversion
    ''' or source data form is reloaded as well before being reshown. Otherwise the association form
    ''' is dropped and rebuilt through ShowAssociation.
    ''' </summary>
    Friend Overrides Sub RefreshForm()
        If Not m_frmImportConversion Is Nothing Then
            m_frmImportConversion.RefreshForm()
        End If

        Dim activeForm As FrmGenericEditDetails = Me.ActiveMdiChild
        m_frmDetails.LoadDetails(Me.GuidFieldValue)
        ' Clearing this makes ShowAssociation construct a fresh form even when the action key has
        ' not changed.
        m_prevActionKeyForAssociationScreen = Nothing

        If Not (TypeOf (activeForm) Is Frm_ImportAssociationDetails) AndAlso Not m_frmImportAssociationDetails Is Nothing Then
            m_frmImportAssociationDetails.LoadDetails(Me.GuidFieldValue, True)

            If ((TypeOf (activeForm) Is Frm_ImportConversion) OrElse (TypeOf (activeForm) Is Frm_ImportSourceDataDetails)) Then
                activeForm.LoadDetails(Me.GuidFieldValue)
            End If
            activeForm.Show()
        Else
            m_frmImportAssociationDetails = Nothing
            Call Me.ShowAssociation()
        End If
    End Sub

    ''' <summary>
    ''' Cached model state, valid only while m_PrevActionKey equals the current action key.
    ''' </summary>
    Private m_InsertBeginModelState As ModelState = Nothing
    Private m_PrevActionKey As String

    Public ReadOnly Property InsertBeginModelState() As ModelState
        Get
            Dim p_setAction As String = ImportActionKey
            ' On a cache hit the same object is returned, so changes made by one caller are seen
            ' by the next.
            If Not m_InsertBeginModelState Is Nothing AndAlso m_PrevActionKey = p_setAction Then
                Return m_InsertBeginModelState
            End If
            m_PrevActionKey = p_setAction

            ' Needs a known action key; an unknown key yields Nothing from ActionProperty and this
            ' line then fails.
            m_InsertBeginModelState = New ModelState(ImportActions.ActionProperty(p_setAction).InsertBeginActionKey)

            With m_InsertBeginModelState
                .HashTable.Add("ImportExternalData.IsCaller", True)
                .HashTable.Add("ImportExternalData.CallerIsImportScreen", True)
                .HashTable.Add("ImportExternalData.ActionType", CType(FrmDetailsValueInModelState("DataSet"), System.Data.DataSet).Tables.Item(0).Rows.Item(0).Item(Common.Schema.ImportProject.Fields.Action.ToString()))
                .HashTable.Add("CustomDropDown", True)

                Select Case p_setAction
                    Case "Connectivity"
                        .HashTable.Add("ImportConstant_CrossConnect", True)
                End Select
            End With


            ' The code after this transfer expects the controller to have put a "DataSet" entry in
            ' the hash table.
            Call WinController.TransferControl(m_InsertBeginModelState, Me)
            'setting the custom dropdowndata in model state
            LoadDropDowns(p_setAction, m_InsertBeginModelState)

            With m_InsertBeginModelState

                ' Reshapes the dataset for specific actions. SetManagement and SharedPortImportKey
                ' get a rebuilt dataset, three other actions get a consolidated one, and
                ' BillingAccountAdjustment gets display properties set in place.
                If p_setAction = "SetManagement" OrElse p_setAction = "SharedPortImportKey" Then
                    'changing the dataset for the create set action and shared port.

                    Dim csi As New ConfiguredSetImport(.HashTable.Item("DataSet"))
                    Dim _ds As New System.Data.DataSet
                    ' The import table is added first, so if an input table shares its name, that
                    ' input table is skipped in the loop below.
                    _ds.Tables.Add(csi.ImportDataTable.Copy)

                    'adding tables which contains DropDown data.
                    For Each inputDT As System.Data.DataTable In CType(.HashTable.Item("DataSet"), System.Data.DataSet).Tables
                        If Not _ds.Tables.Contains(inputDT.TableName) Then
                            _ds.Tables.Add(inputDT.Copy)
                        End If
                    Next
                    .HashTable.Item("DataSet") = _ds

                ElseIf p_setAction = "Connectivity" Then
                    Dim _ds As System.Data.DataSet
                    ' The consolidated dataset replaces the original in the hash table.
                    _ds = ImportHelper.ConsolidateDataset_CrossConnect(.HashTable.Item("DataSet"))
                    .HashTable.Item("DataSet") = _ds

                ElseIf p_setAction = "BillingAccount" Then
                    .HashTable.Item("DataSet") = ImportHelper.ConsolidateDataset_BillingAccount(.HashTable.Item("DataSet"))


                ElseIf p_setAction = "Organization" Then
                    .HashTable.Item("DataSet") = ImportHelper.ConsolidateDataset_Organization(.HashTable.Item("DataSet"))


                ElseIf p_setAction = "BillingAccountAdjustment" Then
                    ' Unlike the branches above, this one keeps the same dataset and only changes
                    ' its display properties.
                    Call ImportHelper.SetDisplayProperties_BillingAccountAdjustment(.HashTable.Item("DataSet"))
                End If
            End With
            Return m_InsertBeginModelState
        End Get
    End Property

    ''' <summary>
    ''' Fills dropdown tables for user content columns. A column gets a database lookup only if it
    ''' is a dropdown, is not a dependency field of the action, and has no dropdown table or an
    ''' empty one. A model state or dataset that is Nothing is ignored.
    ''' </summary>
    Private Sub LoadDropDowns(ByVal p_ActionKey As String, ByVal p_modelState As ModelState)
        If p_modelState Is Nothing OrElse p_modelState.HashTable.Item("DataSet") Is Nothing Then
            Exit Sub
        End If

        Dim _dsData As System.Data.DataSet = p_modelState.HashTable.Item("DataSet")
        Dim lookupDataTables As New List(Of System.Data.DataTable) 'list of user content table.

        ' The tables are collected into a separate list first because the loop below adds tables
        ' to _dsData.Tables, and changing that collection while enumerating it would throw.
        For Each dt As System.Data.DataTable In _dsData.Tables
            If Not dt.TableName.StartsWith(Unique.CAIRS.Common.Display.Properties.DropDownTableName("")) Then
                lookupDataTables.Add(dt)
            End If
        Next

        For Each dt As System.Data.DataTable In lookupDataTables
            For Each col As System.Data.DataColumn In dt.Columns
                ' For example, a dropdown column that is not a dependency field and whose
                ' DropDownTableName table exists but has 0 rows gets a lookup. The same column
                ' with a populated table keeps its data.
                Dim useDBLookup As Boolean = Unique.CAIRS.Common.Display.Properties.ColumnIsDropdown(col) AndAlso
                    (ImportDependencyDefinition.GetActionDependencyFields(p_ActionKey) Is Nothing OrElse Not Array.Exists(ImportDependencyDefinition.GetActionDependencyFields(p_ActionKey), Function(s As String) s = col.ColumnName)) AndAlso
                    (Not _dsData.Tables.Contains(Common.Display.Properties.DropDownTableName(col.ColumnName)) OrElse _dsData.Tables(Common.Display.Properties.DropDownTableName(col.ColumnName)).Rows.Count = 0)

                If useDBLookup Then
                    Dim sState As New Unique.Utilities.ModelState("DropDownList.LIST")
                    sState.HashTable.Add("ImportExternalData.ActionType", "ImportExternalData.ActionType")

                    With sState
                        .HashTable.Add("Field_Name", col.ColumnName)
                        .HashTable.Add("SchemaName", dt.TableName)
                        .HashTable.Add("CustomDropDown", True)
                    End With

                    Try
                        Call WinController.TransferControl(sState)

                        ' The table is replaced only if the lookup returned a DropDownSet. The old
                        ' table is removed first because Tables.Add rejects a duplicate name. A
                        ' copy is added because a DataTable can belong to only one DataSet.
                        If sState.HashTable.Contains("DropDownSet") Then
                            If _dsData.Tables.Contains(Common.Display.Properties.DropDownTableName(col.ColumnName)) Then
                                _dsData.Tables.Remove(Common.Display.Properties.DropDownTableName(col.ColumnName))
                            End If
                            _dsData.Tables.Add(CType(sState.HashTable.Item("DropDownSet"), System.Data.DataTable).Copy())
                        End If
                    Catch ex As System.Exception
                        ' A failure is reported for that column only, and the loop moves on to the
                        ' remaining columns.
                        DisplayMessage.ShowErrorForm(Me, ex, , "")
                    End Try

                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' The details are saved only if they have changes, then the association form is saved with its
    ''' sub forms. Any failure returns False before the callback runs or the form closes.
    ''' </summary>
    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        If m_frmDetails.HasChanges Then
            If Not m_frmDetails.SaveDetails(True) Then
                Return False
            End If

        End If

        Const doSaveOnSubForms As Boolean = True
        If Me.SaveStandardDataForm(Me.m_frmImportAssociationDetails, doSaveOnSubForms) = False Then
            Return False
        End If
        Call Me.InitCallBack()

        If closeAfterSave = True Then Me.Close()
        If Not m_frmImportConversion Is Nothing Then
            ' Set after a successful save, even when the form has just been closed, so the
            ' conversion form knows to rebuild its conversion.
            m_frmImportConversion.IsBuildConversion = True
        End If
        Return True
    End Function


    Public ReadOnly Property FrmAssociation() As Frm_ImportAssociationDetails
        Get
            ' Built only when no association form exists. Unlike ShowAssociation, this does not
            ' compare the key with m_prevActionKeyForAssociationScreen, so an existing form is
            ' returned even if the action changed.
            If m_frmImportAssociationDetails Is Nothing Then
                Dim setAction As String = Me.ImportActionKey

                If setAction Is Nothing OrElse setAction Is System.DBNull.Value OrElse setAction.Trim() Is System.String.Empty Then
                    DisplayMessage.ShowMessage(Me, "Please define Action in the General screen.", "Action not defined")
                    Return Nothing
                End If

                If ImportActions.ActionProperty(setAction) Is Nothing Then
                    DisplayMessage.ShowMessage(Me, "Invalid Action", "Invalid Action")
                    Return Nothing
                End If


                Dim actionKey As String = ImportActions.ActionProperty(setAction).InsertBeginActionKey
                m_frmImportAssociationDetails = New Frm_ImportAssociationDetails(actionKey, m_deleteFunction)
                m_frmImportAssociationDetails.MdiParent = Me
            End If
            ' LoadDetails runs on every get, not just when the form is created. A failed load
            ' returns Nothing.
            If m_frmImportAssociationDetails.LoadDetails(System.Guid.Empty) = False Then Return Nothing
            Return m_frmImportAssociationDetails
        End Get
    End Property

    Public ReadOnly Property FrmDetails() As Frm_ImportDetails
        Get
            ' Returns the base form's details form typed as Frm_ImportDetails, which is the
            ' instance created in CreateDetailsForm.
            Return m_frmDetails
        End Get
    End Property

    Private Sub ShowHelp()
        Dim setAction As String = Me.ImportActionKey
        Dim triggerAction As ImportActions = ImportActions.ActionProperty(setAction)
        If triggerAction IsNot Nothing AndAlso triggerAction.HelpText IsNot Nothing Then
            ' Shows nothing if the action is unknown or has no help text. Otherwise it opens a 400
            ' by 600 window offset 30 pixels right of and below this form.
            DisplayMessage.ShowHTML(triggerAction.Caption, "<H2>" & triggerAction.Caption & "</H2><P/><P/>" & triggerAction.HelpText, 400, 600, New System.Drawing.Point(Me.Location.X + 30, Me.Location.Y + 30), FormWindowState.Normal)
        End If
    End Sub

    Private Sub m_Frm_ImportDetails_ActionKeyChanged(ByVal sender As Object, ByVal e As Frm_ImportDetails.ActionKeyEventArgs) Handles m_Frm_ImportDetails.ActionKeyChanged
        Dim triggerAction As ImportActions = ImportActions.ActionProperty(e.Action)
        If triggerAction IsNot Nothing Then
            ' Help is enabled only when the newly chosen action has help text. An unknown action
            ' leaves the help group unchanged.
            EnableRibbonActionsByGroup(CustomKeys.GroupHelp, Not String.IsNullOrEmpty(triggerAction.HelpText), New String() {})
        End If
    End Sub

End Class
