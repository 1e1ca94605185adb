' Hosts the editing window for one 911 interface template and its two side panels, column mapping
' and ALI file transfer. The ribbon built by GetSettings raises tool keys, and ManageCustomActions
' routes each key to one of three things: showing a panel, creating local files, or starting a
' background service. The panels are created on first use as MDI children and kept in fields.
' SaveAll saves the main record first and then each panel that exists, and RefreshForm reloads the
' ALI panel when the record changes. The column-mapping panel is rebuilt whenever the record,
' format, input source or standard-only flag differs from the values it was last loaded with.
Imports Unique.Utilities

Public Class Frm_911TemplateMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Details form created by CreateDetailsForm; GetFormat911, GetInputSource, GetStandardOnly and
    ''' SaveAll all read their values through it.
    ''' </summary>
    Private m_frm911InterfaceTemplate As Frm_911TemplateDetails
    ''' <summary>
    ''' Column-mapping panel; stays Nothing until first needed, is replaced by InitColumnMappingForm
    ''' when its inputs change, and is saved by SaveAll only when present.
    ''' </summary>
    Private m_frmColMap As Frm_911TemplateColumnMapDetail
    ''' <summary>
    ''' ALI file transfer panel, created by the first ShowAliFileTransfer and reused afterwards;
    ''' RefreshForm and SaveAll act on it only once it has been created.
    ''' </summary>
    Private m_frmAliFileTransfer As Frm_AliFileTransferDetail

    Private m_Template911 As Guid

    ' Class to group all our Custom Keys for menu bar
    Private Class CustomKeys
        ''' <summary>
        ''' Tool keys shared between GetSettings, which registers the buttons, and
        ''' ManageCustomActions, which dispatches on them; a key renamed in one place must match the
        ''' other.
        ''' </summary>
        Public Const GeneralSettings As String = "GeneralSettings"
        Public Const RecordAssociations As String = "RecordAssociations"
        Public Const CreateLocalFiles As String = "CreateLocalFiles"
        Public Const ColumnMapping As String = "ColumnMapping"
        Public Const AliFileTransfer As String = "AliFileTransfer"
        Public Const Run911InterfaceService As String = "Run911InterfaceService"
        Public Const RunAliFileTransferService As String = "RunAliFileTransferService"
    End Class

    ' Class to group all our header/groups for menu bar
    Private Class CustomGroup
        ''' <summary>
        ''' Group names, passed to FinishNewGroup as both the group key and its caption.
        ''' </summary>
        Public Const Show As String = "Show"
        Public Const [Interface] As String = "Interface"
        Public Const Service As String = "Service"
    End Class

    ''' <summary>
    ''' Sender and arguments of the last tool click, stored after the action has finished or failed.
    ''' </summary>
    Private m_sender As Object
    Private m_e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs


    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal displayOption As Long, ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)

        ' GetSettings must be Shared because it runs as an argument to the base constructor,
        ' before this instance exists; the base receives two empty strings, the select and update
        ' action codes and the ribbon description.
        MyBase.New(p_callBack, String.Empty, String.Empty, "Interface911.SELECT", "Interface911.UPDATE", deleteFunction, GetSettings(displayOption))
        ' Kept so CreateDetailsForm can hand the same delete delegate to the details form.
        m_deleteFunction = deleteFunction

        ' Starts unlocked, so CreateFiles goes on to build the interface after saving.
        IsRibbonLocked = False

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings(ByVal displayOption As Long) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper

        ' displayOption goes both to the constructor and to FormDisplayOptions.
        Dim t911Settings As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper("911 Interface", displayOption)
        t911Settings.FormDisplayOptions = displayOption

        ' General Settings
        t911Settings.BeginNewGroup()

        ' The three state buttons use StaySelected and form the Show group; each key is handled in
        ' ManageCustomActions.
        t911Settings.AddStateButtonTool(CustomKeys.GeneralSettings, "General Settings", My.Resources.Images.Sync_911Interface_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        t911Settings.AddStateButtonTool(CustomKeys.ColumnMapping, "Column Mapping", My.Resources.Images.Sync_ImportExternalData_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        t911Settings.AddStateButtonTool(CustomKeys.AliFileTransfer, "ALI File Transfer", My.Resources.Images.Sub_Send_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        t911Settings.FinishNewGroup(CustomGroup.Show, CustomGroup.Show, False)

        t911Settings.BeginNewGroup()
        ' A plain button in its own Interface group; clicking it runs CreateFiles.
        t911Settings.AddButtonTool(CustomKeys.CreateLocalFiles, "Create Local Files", My.Resources.Images.Sync_911Interface_Run_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)

        t911Settings.FinishNewGroup(CustomGroup.[Interface], CustomGroup.[Interface], False)

        Return t911Settings

    End Function

    ''' <summary>
    ''' Left empty, so every column keeps the edit mode the caller passed in.
    ''' </summary>
    Protected Overrides Sub GridOverrideCellEditModeOnDetailsForm(ByVal columnName As String, ByRef cellEditMode As Infragistics.Win.UltraWinGrid.Activation)
        ' Check to see if any column needs to be ReadOnly or ActivateOnly based on special criteria
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        ' The instance is kept in m_frm911InterfaceTemplate so the field readers and SaveAll can
        ' reach the details.
        Me.m_frm911InterfaceTemplate = New Frm_911TemplateDetails(Me.m_deleteFunction)
        Me.m_frm911InterfaceTemplate.MdiParent = Me

        Return Me.m_frm911InterfaceTemplate
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' Any exception from an action is shown in a message box and not rethrown, so a failed
        ' save or service start leaves the window open.
        Try
            ' Custom tool action (excluding reports)
            Select Case e.Tool.Key
                Case CustomKeys.GeneralSettings
                    ShowDetailsFromRibbon()
                Case CustomKeys.CreateLocalFiles
                    CreateFiles()
                Case CustomKeys.ColumnMapping
                    ShowColumnMapping()
                Case CustomKeys.AliFileTransfer
                    ShowAliFileTransfer()
                Case CustomKeys.Run911InterfaceService
                    Run911InterfaceService()
                Case CustomKeys.RunAliFileTransferService
                    RunAliFileTransferService()
                ' Keys not listed here go to the base handler.
                Case Else
                    ' Reports menu goes here
                    MyBase.ManageCustomActions(sender, e)
            End Select

        Catch exp As UniqueException
            DisplayMessage.ShowMessage(exp.Message.ToString(), MsgBoxStyle.OkOnly, Nothing)
        Catch ex As Exception
            DisplayMessage.ShowMessage(ex.Message.ToString(), MsgBoxStyle.OkOnly, Nothing)
        End Try
        m_sender = sender
        m_e = e

    End Sub

    Private Sub CreateFiles()

        ' A new record is saved only after the user agrees; an existing record is saved without
        ' asking. If the save fails, the method stops, so files are only created after a
        ' successful save.
        If m_frm911InterfaceTemplate.IsNewRecord Then
            If DisplayMessage.Show("Before continuing, the current record must be saved.  Save changes now?", "Save Changes?", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
            ' False keeps the window open after saving.
            If Not SaveAll(False) Then
                Exit Sub
            End If
        Else
            If Not SaveAll(False) Then
                Exit Sub
            End If
        End If


        ' PrepareColumnMapping returns Nothing when the format has no column-mapping schema, and
        ' that Nothing is passed on to CreateInterface.
        If Not IsRibbonLocked Then
            Dim l_ct911ColumMapping As DataTable = PrepareColumnMapping()

            m_frm911InterfaceTemplate.CreateInterface(l_ct911ColumMapping)
        End If

    End Sub

    Public Sub DoCallBack()
        InitCallBack()
        RefreshForm()
    End Sub

    Friend Overrides Sub RefreshForm()

        ' Publishes the current record's GUID before the lock release and the panel reload.
        UI_Helper.DetailGUID = GuidFieldValue

        ' Releases the record lock unless the details form skips record locking.
        If Not m_frmDetails.SkipRecordLockEnabled Then UnlockRecordOnClose()

        Dim l_Template As Guid
        If Not m_frmDetails.IsNewRecord Then
            l_Template = GuidFieldValue()
        Else
            l_Template = Guid.Empty
        End If
        ' Only an ALI panel that already exists is reloaded for the current GUID; it is not
        ' created here.
        If m_frmAliFileTransfer IsNot Nothing Then
            m_frmAliFileTransfer.LoadDetails(GuidFieldValue)
        End If
    End Sub

    '===================================================================

    Private m_IsRibbonLocked As Boolean

    ''' <summary>
    ''' Read by CreateFiles; when True, the record is still saved but the interface files are not
    ''' created.
    ''' </summary>
    Public Property IsRibbonLocked() As Boolean
        Get
            Return m_IsRibbonLocked
        End Get
        Set(ByVal value As Boolean)
            m_IsRibbonLocked = value
        End Set
    End Property


    Private Sub ShowAliFileTransfer()
        ' Created and loaded once; later calls only show it, so it keeps whichever GUID
        ' RefreshForm or RunAliFileTransferComplete last loaded.
        If m_frmAliFileTransfer Is Nothing Then
            m_frmAliFileTransfer = New Frm_AliFileTransferDetail()
            m_frmAliFileTransfer.MdiParent = Me
            m_frmAliFileTransfer.LoadDetails(GuidFieldValue)
        End If


        ShowSubForm(m_frmAliFileTransfer)
    End Sub

    Private Sub ShowColumnMapping()
        ' True makes an unsupported format show an error dialog before returning.
        If Not InitColumnMappingForm(True) Then Exit Sub


        ShowSubForm(m_frmColMap)

    End Sub

    'returns null if form is not in state
    Private Function PrepareColumnMapping() As DataTable
        ' Silent form of the check: no dialog, just Nothing when the format has no mapping schema;
        ' otherwise the mapping table is built from the panel, which is created first if needed.
        If Not InitColumnMappingForm(False) Then Return Nothing
        Return m_frmColMap.Create_ColMapFrom_WindowsForm()

    End Function

    ''' <summary>
    ''' Inputs the column-mapping panel was last loaded with; InitColumnMappingForm compares against
    ''' them to decide on a rebuild, and SaveAll saves the mapping under m_LastFormatType.
    ''' </summary>
    Private m_LastFormatType As Unique.DTO.Table.Template911.Format911
    Private m_lastInputSource As Unique.DTO.Table.Template911.InputDataSource
    Private m_lastStandardOnly As Boolean
    Private m_lastTemplate As Guid

    Private Function GetFormat911() As Unique.DTO.Table.Template911.Format911
        ' Reads the format from the details form's current values and casts it straight to the
        ' enum.
        Return CType(m_frm911InterfaceTemplate.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.Interface911.Fields.Format_911.ToString(), True, False, False), Unique.DTO.Table.Template911.Format911)
    End Function

    Private Function GetInputSource() As Unique.DTO.Table.Template911.InputDataSource
        Dim l_inputSource As Byte? = ConvHelper.TryByte(m_frm911InterfaceTemplate.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.Interface911.Fields.Input_Data_Source.ToString(), True, False, False))
        ' A missing or non-byte value returns Nothing, which for this enum return type is its zero
        ' value.
        If Not l_inputSource.HasValue Then
            Return Nothing
        End If

        Return CType(l_inputSource.Value, Unique.DTO.Table.Template911.InputDataSource)
    End Function

    Private Function GetStandardOnly() As Boolean
        Dim l_standardOnly As Object = m_frm911InterfaceTemplate.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.Interface911.Fields.Standard_Records_Only.ToString(), True, False, False)
        ' Falls back to False when the value is missing or cannot be converted.
        Return ConvHelper.TryBoolean(l_standardOnly, False)
    End Function

    Private Function InitColumnMappingForm(ByVal showErrorIfUnsupported As Boolean) As Boolean

        Dim l_format911 As Unique.DTO.Table.Template911.Format911 = GetFormat911()
        Dim l_inputSource As Unique.DTO.Table.Template911.InputDataSource = GetInputSource()
        Dim l_standardOnly As Boolean = GetStandardOnly()

        'this loads the schema for the given format type, otherwise we can't determine if column mapping is supported
        Dim l_formatManager As Unique.Framework.SystemSetting.Data.Interface911.IFormatManager = Unique.Framework.SystemSetting.Data.Interface911.FormatManager.GetFormat(l_format911)
        ' A format with no generated schema counts as not supporting column mapping.
        If l_formatManager.SchLastGenerated Is Nothing Then
            If showErrorIfUnsupported Then
                DisplayMessage.ShowErrorForm(Nothing, New UniqueException("Column mapping is not supported for this format type."), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            End If

            Return False
        End If

        Dim l_changed As Boolean
        ' Example: if the format is changed on the same record, the comparison fails, so l_changed
        ' is True, the four cached values are overwritten and a new panel replaces the old one,
        ' dropping any unsaved mapping edits in the old one.
        Dim l_template As Guid = GuidFieldValue()
        ' The cached form is reused only while record, format, input source and standard-only all match
        ' the values it was loaded with.
        If m_LastFormatType = l_format911 AndAlso m_lastInputSource = l_inputSource AndAlso m_lastStandardOnly = l_standardOnly AndAlso m_lastTemplate = l_template Then
            l_changed = False
        Else
            l_changed = True
            m_LastFormatType = l_format911
            m_lastInputSource = l_inputSource
            m_lastStandardOnly = l_standardOnly
            m_lastTemplate = l_template
        End If

        'reinit form if format changed
        If m_frmColMap Is Nothing OrElse l_changed Then
            ' The new panel is loaded from the record GUID and the three current settings.
            m_frmColMap = New Frm_911TemplateColumnMapDetail()
            m_frmColMap.MdiParent = Me

            m_frmColMap.LoadDetails(GuidFieldValue(), l_format911, l_inputSource, l_standardOnly)

        End If

        Return True

    End Function

    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        ' A new template saved with no format yet reads as the enum's zero value (the save's check then asks for it).
        Dim format911 As Unique.DTO.Table.Template911.Format911 = CType(ConvHelper.TryByte(m_frm911InterfaceTemplate.amcDetails.CurrentFieldValue(Unique.CAIRS.Common.Schema.Interface911.Fields.Format_911.ToString(), True, False, False), 0), Unique.DTO.Table.Template911.Format911)
        ' The column mapping below is saved under the format it was loaded with.

        If WasChangesToNENAandCSVChangeFile() Then
            MsgBox("Change was made on NENA or CSV format, another (I)nitialize should be run for (C)hange data to be correct.")
        End If

        Dim result As Boolean
        ' Saves the main record without closing, so the panels can still be saved afterwards.
        If MyBase.SaveAll(False) Then
            result = True
        End If

        ' The mapping is saved only after the main record saved.
        If result AndAlso m_frmColMap IsNot Nothing Then
            m_frmColMap.Save_ColumnMapping(Me.m_LastFormatType)
        End If

        ' The ALI panel is saved even when the main save failed, and its own failure makes the
        ' whole result False.
        If m_frmAliFileTransfer IsNot Nothing Then
            If Not m_frmAliFileTransfer.SaveDetails(True, True) Then
                result = False
            End If
        End If

        ' Closes only when every attempted save succeeded.
        If closeAfterSave AndAlso result Then
            Me.Close()
        End If

        Return result

    End Function

    Private Function WasChangesToNENAandCSVChangeFile() As Boolean
        ' Reads the first row of the details' display data, using 0 when the format is not a byte.
        Dim l_selectedFormat As Unique.DTO.Table.Template911.Format911 = CType(ConvHelper.TryByte(m_frm911InterfaceTemplate.amcDetails.DisplayData.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.Interface911.Fields.Format_911.ToString), 0), Unique.DTO.Table.Template911.Format911)
        If l_selectedFormat = Unique.DTO.Table.Template911.Format911.NENA OrElse l_selectedFormat = Unique.DTO.Table.Template911.Format911.CSV Then
            Dim l_selectedInitializeOrChange As Unique.DTO.Table.Template911.NENAStatus = CType(m_frm911InterfaceTemplate.amcDetails.DisplayData.Tables(0).Rows(0)(Unique.CAIRS.Common.Schema.Interface911.Fields.Initialize_or_Change.ToString), Unique.DTO.Table.Template911.NENAStatus)
            If l_selectedInitializeOrChange = Unique.DTO.Table.Template911.NENAStatus.I Then
                If m_frm911InterfaceTemplate.HasChanges Then Return True
                If m_frmColMap IsNot Nothing AndAlso m_frmColMap.HasChanges Then Return True
            End If
        End If
        Return False
    End Function

    Private Sub Run911InterfaceService()
        ' The monitor starts the named service process and raises MonitoringComplete when the
        ' process ends.
        Dim monitor As New UICore.SingleServiceMonitor
        AddHandler monitor.MonitoringComplete, AddressOf Run911InterfaceComplete
        monitor.StartAndMonitorCESProcess("WindowService.UPDATE.Run911Interface", "Running 911 Interface")
    End Sub

    Private Sub RunAliFileTransferService()
        Dim monitor As New UICore.SingleServiceMonitor
        AddHandler monitor.MonitoringComplete, AddressOf RunAliFileTransferComplete
        monitor.StartAndMonitorCESProcess("WindowService.AliFileTransfer", "Resyncing from switch")
    End Sub

    ''' <summary>
    ''' Empty handler; nothing is refreshed after the 911 interface run.
    ''' </summary>
    Private Sub Run911InterfaceComplete(ByVal sender As Object, ByVal e As UICore.MonitoringCompleteEventArgs)
    End Sub

    ''' <summary>
    ''' Reloads the ALI panel for the current record once the transfer service has finished.
    ''' </summary>
    Private Sub RunAliFileTransferComplete(ByVal sender As Object, ByVal e As UICore.MonitoringCompleteEventArgs)
        'always update if the ALI File Transfer Window is opened or not.
        m_frmAliFileTransfer.LoadDetails(GuidFieldValue)
    End Sub


End Class
