' Hosts a switch console session: it builds a ribbon toolbar of connection, special-command,
' end-of-line and activity-log tools, and docks one FrmSMADetail child form inside itself. Each
' tool click reaches ManageCustomActions, which forwards it to the child form or to a local
' handler. The child is created lazily in ShowDetails and kept in m_Frm_SMA_Detail, which the
' Rxt_Console and Frm_SMADetail accessors read, so those need ShowDetails to have run first;
' Form_Load does this. Saving, recording and printing all work on the child's console text box,
' and printing pages through that text across PrintPage calls using the field ik as a running
' character offset.
Imports System.IO
Imports System.Threading
Imports Microsoft.SqlServer.MessageBox
Partial Public Class FrmSMAMain
    ''' <summary>
    ''' Tool keys shared by GetSettings, which registers the tools, and ManageCustomActions, which
    ''' matches the key of the clicked tool, so a key must stay identical in both places.
    ''' </summary>
    Private Class CustomKeys
        Public Const TsbCapturing As String = "TsbCapturing"
        Public Const TsmRecord As String = "TsmRecord"
        Public Const TsmSave As String = "TsmSave"
        Public Const TsmPrint As String = "TsmPrint"
        Public Const TsmPrintSelection As String = "TsmPrintSelection"
        Public Const TsbAppearance As String = "TsbAppearance"
        Public Const TsmFont As String = "TsmFont"
        Public Const TsmUserFontColor As String = "TsmUserFontColor"
        Public Const TsmSwitchFontColor As String = "TsmSwitchFontColor"
        Public Const TsmBackground As String = "TsmBackground"
        Public Const TsmTabbedOutput As String = "TsmTabbedOutput"
        Public Const SendBreak As String = "SendBreak"
        Public Const SendEscape As String = "SendEscape"
        Public Const SendCancel As String = "SendCancel"
        Public Const ClearAllText As String = "ClearAllText"
        Public Const CloseForm As String = "CloseForm"

        ''' <summary>
        ''' EolSetting is the group key passed with the five EOL state buttons; the five keys below
        ''' map to indices 0 to 4 in ManageCustomActions, in the order they are declared here.
        ''' </summary>
        Public Const EolSetting As String = "EolSetting"
        Public Const EOL_Chr_13 As String = "EOL_Chr_13"
        Public Const EOL_Chr_10 As String = "EOL_Chr_10"
        Public Const EOL_Chr_10_Chr_13 As String = "EOL_Chr_10_Chr_13"
        Public Const No_EOL As String = "No_EOL"
        Public Const EOL_Chr_13_Chr_10 As String = "EOL_Chr_13_Chr_10"

    End Class

    ''' <summary>
    ''' Nothing until CreateDetailsForm runs; ShowDetails creates it once and reuses it afterwards.
    ''' </summary>
    Private m_Frm_SMA_Detail As FrmSMADetail
    Private m_ReceiveTimer As Threading.Timer

    Private m_connectionGuid As Guid
    Private m_switchGuid As Guid
    Private m_switchType As Unique.DTO.Table.Switch.SwitchType
    ''' <summary>
    ''' Open writer while a recording is in progress and Nothing otherwise; RecordSession checks it
    ''' before writing.
    ''' </summary>
    Private m_RecordingFile As StreamWriter

    ''' <summary>
    ''' The caption doubles as the recording state: tsmRecord_Click compares the tool's current
    ''' caption with this text to decide whether to start or stop.
    ''' </summary>
    Const m_RecordSession As String = "Record Session"
    Private m_Recording As Boolean = False
    ''' <summary>
    ''' Set by the print handlers before printing starts, and read by every PrintPage call to choose
    ''' between the selection and the whole console text.
    ''' </summary>
    Private m_isPrintSelectedTextOnly As Boolean

    Public Sub New(connectionGuid As Guid, switchGuid As Guid, switchType As Unique.DTO.Table.Switch.SwitchType, switchName As String)
        ' GetSettings is Shared because it runs inside the MyBase.New argument list, before the
        ' instance exists; it builds the toolbar definition from the switch name.
        MyBase.New(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, GetSettings(switchName))

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_connectionGuid = connectionGuid
        m_switchGuid = switchGuid
        m_switchType = switchType
        doesSaveChangesPrompt = False
    End Sub

    ''' <summary>
    ''' Dereferences m_Frm_SMA_Detail without a check, so it is valid only after CreateDetailsForm
    ''' or ShowDetails has run.
    ''' </summary>
    Private ReadOnly Property Rxt_Console As RichTextBox
        Get
            Return m_Frm_SMA_Detail.rxtConsole
        End Get
    End Property
    Private ReadOnly Property Frm_SMADetail() As FrmSMADetail
        Get
            Return m_Frm_SMA_Detail
        End Get
    End Property
    ''' <summary>
    ''' Builds the toolbar in four groups, in this order: Connection, Special Commands, EOL Setting
    ''' and Activity Log Settings; each group is opened with BeginNewGroup and closed with
    ''' FinishNewGroup.
    ''' </summary>
    Private Shared Function GetSettings(ByVal p_switchName As String) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        Dim l_ToolHelper As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper(p_switchName, 0)
        Dim editBtnTool As Infragistics.Win.UltraWinToolbars.ButtonTool

        l_ToolHelper.HideDefaultSaveAndNewAction = True
        l_ToolHelper.HideDefaultDeleteAction = True
        l_ToolHelper.HideDefaultSaveAndCloseAction = True
        l_ToolHelper.HideRefreshAction = True

        l_ToolHelper.BeginNewGroup()
        l_ToolHelper.AddButtonTool(CustomKeys.CloseForm, "Close", My.Resources.Images.Delete, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        l_ToolHelper.FinishNewGroup("Connection", "Connection", False)

        l_ToolHelper.BeginNewGroup()

        ' editBtnTool is reused to attach a Ctrl+Shift shortcut to each button just after it is
        ' added.
        editBtnTool = l_ToolHelper.AddButtonTool(CustomKeys.SendBreak, "Send Break", My.Resources.Images.Stop_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        editBtnTool.SharedProps.Shortcut = Shortcut.CtrlShiftB


        editBtnTool = l_ToolHelper.AddButtonTool(CustomKeys.SendEscape, "Send Escape", My.Resources.Images.Stop_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        editBtnTool.SharedProps.Shortcut = Shortcut.CtrlShiftE


        editBtnTool = l_ToolHelper.AddButtonTool(CustomKeys.SendCancel, "Send Cancel", My.Resources.Images.Stop_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        editBtnTool.SharedProps.Shortcut = Shortcut.CtrlShiftC

        l_ToolHelper.AddButtonTool(CustomKeys.ClearAllText, "Clear All Commands", My.Resources.Images.Delete_Feature_24, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, False, Nothing, False, True, -1)
        l_ToolHelper.FinishNewGroup("Special Commands", "Special Commands", False)

        l_ToolHelper.BeginNewGroup()
        ' All five EOL state buttons receive CustomKeys.EolSetting as the same group argument;
        ' Form_Load checks EOL_Chr_13 as the starting choice.
        l_ToolHelper.AddStateButtonTool(CustomKeys.EOL_Chr_13, "EOL Chr(13)", Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, "", CustomKeys.EolSetting, True)
        l_ToolHelper.AddStateButtonTool(CustomKeys.EOL_Chr_10, "EOL Chr(10)", Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, "", CustomKeys.EolSetting, True)
        l_ToolHelper.AddStateButtonTool(CustomKeys.EOL_Chr_10_Chr_13, "EOL Chr(10), Chr(13)", Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, "", CustomKeys.EolSetting, True)
        l_ToolHelper.AddStateButtonTool(CustomKeys.No_EOL, "No EOL", Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, "", CustomKeys.EolSetting, True)
        l_ToolHelper.AddStateButtonTool(CustomKeys.EOL_Chr_13_Chr_10, "EOL Chr(13), Chr(10)", Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, "", CustomKeys.EolSetting, True)
        l_ToolHelper.FinishNewGroup(CustomKeys.EolSetting, "EOL Setting", False)


        l_ToolHelper.BeginNewGroup()
        l_ToolHelper.AddButtonTool(CustomKeys.TsmFont, "Edit Font", My.Resources.Images.SMA_Edit_Font_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, False, Nothing, False, True, -1)
        l_ToolHelper.AddButtonTool(CustomKeys.TsmUserFontColor, "Edit User Font Color", My.Resources.Images.SMA_User_Font_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, False, Nothing, False, True, -1)
        l_ToolHelper.AddButtonTool(CustomKeys.TsmSwitchFontColor, "Edit Switch Font Color", My.Resources.Images.SMA_Switch_Font_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, False, Nothing, False, True, -1)
        l_ToolHelper.AddButtonTool(CustomKeys.TsmBackground, "Change Background Color", My.Resources.Images.SMA_Change_Background_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, False, Nothing, False, True, -1)
        ' Passes String.Empty where the EOL buttons pass EolSetting, so this state button is not
        ' tied to the EOL group.
        l_ToolHelper.AddStateButtonTool(CustomKeys.TsmTabbedOutput, "Tabbed Output", Nothing, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Default, Nothing, String.Empty, True)
        l_ToolHelper.FinishNewGroup("Activity Log Settings", "Activity Log Settings", False)
        Return l_ToolHelper
    End Function


    ''' <summary>
    ''' The child form is shown first so that it exists before any tool click forwards to it.
    ''' </summary>
    Protected Overrides Sub Form_Load(sender As Object, e As EventArgs)
        Me.ShowDetails(False)

        Me.ToolBar.SetToolCheckedState(CustomKeys.EOL_Chr_13, True)
    End Sub


    ''' <summary>
    ''' Dispatches on the clicked tool's key; any key not matched here falls through to the base
    ''' form's handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' Each EOL button becomes an index from 0 to 4 on the child form, for example No_EOL
            ' becomes 3.
            Case CustomKeys.EOL_Chr_13
                toolStripCmb_SelectedIndex(0)
            Case CustomKeys.EOL_Chr_10
                toolStripCmb_SelectedIndex(1)
            Case CustomKeys.EOL_Chr_10_Chr_13
                toolStripCmb_SelectedIndex(2)
            Case CustomKeys.No_EOL
                toolStripCmb_SelectedIndex(3)
            Case CustomKeys.EOL_Chr_13_Chr_10
                toolStripCmb_SelectedIndex(4)


            Case CustomKeys.CloseForm
                Me.Close()
            Case CustomKeys.TsmRecord
                tsmRecord_Click(e)
            Case CustomKeys.TsmSave
                tsmSave_Click()
            Case CustomKeys.TsmPrint
                tsmPrint_Click()
            Case CustomKeys.TsmPrintSelection
                tsmPrintSelection_Click()
            Case CustomKeys.TsmFont
                tsmFont_Click()
            Case CustomKeys.TsmUserFontColor
                tsmUserFontColor_Click()
            Case CustomKeys.TsmSwitchFontColor
                tsmSwitchFontColor_Click()
            Case CustomKeys.TsmBackground
                tsmBackground_Click()
            Case CustomKeys.SendBreak
                Frm_SMADetail.SendBreak()
            Case CustomKeys.SendEscape
                Frm_SMADetail.SendEscape()
            Case CustomKeys.SendCancel
                Frm_SMADetail.SendCancel()
            Case CustomKeys.TsmTabbedOutput
                ' Reads the state tool's Checked value as it stands after the click and passes it
                ' to the child form.
                Me.tsmTabbedOutput_Checked(GetStateToolFromTool(e.Tool).Checked)
            Case CustomKeys.ClearAllText
                Me.Frm_SMA_ClearAllCommand()
            ' These keys are matched only so that they do not reach the base handler.
            Case CustomKeys.TsbCapturing, CustomKeys.TsbAppearance
                ' do nothing
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    Private Sub Save_As_Text()
        Dim retVal As Integer
        ' NOTEPAD.EXE route: To open a text in a notepad, 
        retVal = Shell("NOTEPAD.EXE", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub Save_As_RichText()
    End Sub

    ''' <summary>
    ''' Stores the new child in the field as well as returning it; ShowDetails ignores the return
    ''' value and relies on the field.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_Frm_SMA_Detail = New FrmSMADetail(m_connectionGuid, m_switchGuid, m_switchType)

        Return m_Frm_SMA_Detail
    End Function

    ''' <summary>
    ''' Creates the child only when none exists, so repeated calls reuse one instance; setting
    ''' MdiParent to Me makes it an MDI child of this form, and Dock Fill makes it fill the client
    ''' area.
    ''' </summary>
    Protected Overrides Sub ShowDetails(ByVal savePreference As Boolean)
        If m_Frm_SMA_Detail Is Nothing Then
            CreateDetailsForm()
        End If
        m_Frm_SMA_Detail.MdiParent = Me
        m_Frm_SMA_Detail.Dock = DockStyle.Fill

        m_Frm_SMA_Detail.Show()
        AfterShowDetails(savePreference)
    End Sub

    ''' <summary>
    ''' Handler for clicking the recording button.
    ''' </summary>
    Private Sub tsmRecord_Click(e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        ' When the user cancels the file dialog, the caption and the recording state stay
        ' unchanged.
        If (e.Tool.SharedProps.Caption = m_RecordSession) Then
            Dim SaveAsDlg As SaveFileDialog = New SaveFileDialog()
            SaveAsDlg.Filter = "Text files (*.txt)|*.txt|All files|*.*"
            If (SaveAsDlg.ShowDialog(Me) <> DialogResult.OK) Then Return

            ' A StreamWriter opened on a path overwrites any existing file there.
            m_RecordingFile = New StreamWriter(SaveAsDlg.FileName)
            e.Tool.SharedProps.Caption = "Stop Recording"
            m_Recording = True
        Else
            ' Closing flushes buffered lines to disk before the reference is cleared.
            m_RecordingFile.Close()
            m_RecordingFile = Nothing
            e.Tool.SharedProps.Caption = m_RecordSession
        End If
    End Sub

    Private Sub tsmTabbedOutput_Checked(checked As Boolean)
        Frm_SMADetail.TabbedOutput_Checked = checked
    End Sub

    ''' <summary>
    ''' Event for change in selected Index of ComboBox in the Toolbar.
    ''' </summary>
    ''' <param name="index"></param>
    Private Sub toolStripCmb_SelectedIndex(index As Byte)
        ' The index is one of 0 to 4, as mapped in ManageCustomActions.
        Frm_SMADetail.ToolStripCmb_SelectedIndex = index
    End Sub

    Private Sub tsmSave_Click()
        Dim SaveAsDlg As SaveFileDialog = New SaveFileDialog()
        SaveAsDlg.Filter = "Text files (*.txt)|*.txt|All files|*.*"
        If (SaveAsDlg.ShowDialog(Me) <> DialogResult.OK) Then Return

        Dim l_file As StreamWriter = New StreamWriter(SaveAsDlg.FileName)
        ' Trim removes leading and trailing blank lines and spaces before splitting; an empty
        ' console still writes one empty line, because WriteLine adds a line ending to each piece.
        Dim lines As String() = Rxt_Console.Text.Trim().Split(vbCrLf)
        For Each line As String In lines
            l_file.WriteLine(line)
        Next
        l_file.Close()
        l_file.Dispose()
    End Sub

    ''' <summary>
    ''' Handler for receiving data from the switch
    ''' </summary>
    ''' <param name="sessionText"></param>
    Private Sub RecordSession(sessionText As Object)
        ' Writes only while a recording file is open; otherwise the text is dropped.
        If Not IsNothing(m_RecordingFile) Then
            m_RecordingFile.WriteLine(sessionText.ToString())
        End If
    End Sub

    Private Sub tsmPrint_Click()
        m_isPrintSelectedTextOnly = False
        PrintDocument()
    End Sub

    Private Sub tsmPrintSelection_Click()
        ' With nothing selected, only the message is shown and no print job starts.
        If Rxt_Console.SelectedText = String.Empty Then
            DisplayMessage.ShowMessage(Me, "Required text must be highlighted", "No Text Selected", ExceptionMessageBoxSymbol.Question, ExceptionMessageBoxButtons.OK)
        Else
            m_isPrintSelectedTextOnly = True
            PrintDocument()
        End If
    End Sub

    ''' <summary>
    ''' Binding the dialog to PrintDocument1 applies the chosen printer to it; Print then raises
    ''' PrintPage once per page until HasMorePages is False.
    ''' </summary>
    Private Sub PrintDocument()
        Dim prntDlg As PrintDialog = New PrintDialog()
        prntDlg.Document = PrintDocument1

        If prntDlg.ShowDialog(Me) = DialogResult.OK Then
            PrintDocument1.Print()
        End If
    End Sub


    ''' <summary>
    ''' Character offset into the text for the next page; it persists across PrintPage calls and is
    ''' reset to 0 after the last page, so the next job starts from the beginning.
    ''' </summary>
    Dim ik As Integer


    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim stringToPrint As String
        If (m_isPrintSelectedTextOnly) Then
            stringToPrint = Rxt_Console.SelectedText
        Else
            stringToPrint = Rxt_Console.Text
        End If

        Dim printFont As Font = My.Settings.SMAFont
        With PrintDocument1.DefaultPageSettings
            ' The printable area is the paper size minus the margins, in hundredths of an inch;
            ' for example, 850 by 1100 paper with 100 on every side gives a 650 wide by 900 high
            ' area.
            Dim printHeight As Integer = .PaperSize.Height - .Margins.Top - .Margins.Bottom
            Dim printWidth As Integer = .PaperSize.Width - .Margins.Left - .Margins.Right
            Dim marginLeft As Integer = .Margins.Left
            Dim marginTop As Integer = .Margins.Top

            ' In landscape the width and height are swapped to match the rotated page.
            If PrintDocument1.DefaultPageSettings.Landscape Then
                Dim tmp As Integer = printHeight
                printHeight = printWidth
                printWidth = tmp
            End If

            Dim linesPerPage As Integer = CInt(printHeight / printFont.Height)
            Dim rectPrintLayout As New RectangleF(marginLeft, marginTop, printWidth, printHeight)
            ' LineLimit lays out only whole lines, so a partly fitting last line is not drawn and
            ' its characters remain for the next page.
            Dim formatLayout As New StringFormat(StringFormatFlags.LineLimit)

            Dim intLinesFilled As Int32
            Dim intCharsFitted As Int32
            ' Mid is 1-based, so ik + 1 starts just after the characters already printed;
            ' MeasureString uses the same font, size and format as DrawString, so intCharsFitted
            ' matches what is drawn.
            e.Graphics.MeasureString(Mid(stringToPrint, ik + 1), printFont, New SizeF(printWidth, printHeight), formatLayout, intCharsFitted, intLinesFilled)
            e.Graphics.DrawString(Mid(stringToPrint, ik + 1), printFont, Brushes.Black, rectPrintLayout, formatLayout)

            ' Example: for 5000 characters, fitting 1800 per page gives ik = 1800, then 3600, then
            ' 5000 after the third page; 5000 is not less than 5000, so printing stops and ik
            ' returns to 0.
            ik += intCharsFitted
            If ik < stringToPrint.Length Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                ik = 0
            End If

        End With
    End Sub

    ''' <summary>
    ''' The font and colour handlers forward to the child form, which owns the console box's
    ''' appearance.
    ''' </summary>
    Private Sub tsmFont_Click()
        Frm_SMADetail.TSM_Font_Click()
    End Sub

    Private Sub tsmUserFontColor_Click()
        Frm_SMADetail.TSM_UserFontColor_Click()
    End Sub

    Private Sub tsmSwitchFontColor_Click()
        Frm_SMADetail.TSM_SwitchFontColor_Click()
    End Sub

    Private Sub tsmBackground_Click()
        Frm_SMADetail.TSM_Background_Click()
    End Sub
    

    Protected Overrides Sub UpdatingFormCaption(ByVal e As FrmGenericEditDetails.UpdateFormCaptionEventArgs)
        ' The base handler runs first; setting Handled and a fixed caption then replaces whatever
        ' caption it produced.
        MyBase.UpdatingFormCaption(e)
        e.Handled = True
        e.NewCaption = "SMA Command"
    End Sub

    ''' <summary>
    ''' Added for Enhancement to clear all commands
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Frm_SMA_ClearAllCommand()
        ' Forwards to the child form, which clears its command text.
        Frm_SMADetail.ClearAllCommandText()
    End Sub

End Class
