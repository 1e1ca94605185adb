' Hosts a ribbon-based editor for document templates. Settings builds the toolbar with a Font
' group, and CreateDetailsForm supplies the details form that holds the rich-text editor
' txtEditor. Bold, italic and underline clicks arrive through ManageCustomActions and are
' forwarded to that details form. Font and color choices arrive as value-change events from two
' ribbon tools that are looked up after construction. The schema and document-field objects are
' only stored here and passed on to the details form.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinToolbars
Imports CAIRS.ControlUtilities.UltraToolbar

Public Class FrmEditDocumentTemplateMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' These keys are shared by Settings, ManageCustomActions and the ribbon lookups in
    ''' New_AfterInitialize, so changing a key in one place but not the others leaves a tool
    ''' unhandled or makes a lookup return the wrong result.
    ''' </summary>
    Private Class CustomKeys
        Public Const FontBold As String = "FontBold"
        Public Const FontItalic As String = "FontItalic"
        Public Const FontUnderline As String = "FontUnderline"
        Public Const FontTextColor As String = "FontTextColor"
        Public Const FontName As String = "FontName"
    End Class


    ''' <summary>
    ''' Declared WithEvents so the ToolValueChanged handlers below attach as soon as
    ''' New_AfterInitialize assigns these fields.
    ''' </summary>
    Private WithEvents m_fontList As FontListTool
    Private WithEvents m_colorList As PopupColorPickerTool

    Private m_schDocument As Unique.CAIRS.Common.Schema.IClsHTMLNoteSchema
    Private m_docFields As Unique.CAIRS.Common.Document.UniqueDocumentBase

    ''' <summary>
    ''' Passes no callback and a fresh ActionSetBase and sets no schema or document fields, so the
    ''' details form built by CreateDetailsForm receives Nothing for both.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.ActionSetBase, Settings(), Nothing)
        InitializeComponent()
        New_AfterInitialize()
    End Sub

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal p_basicActions As IActionBasic, schDocument As Unique.CAIRS.Common.Schema.IClsHTMLNoteSchema, docFields As Unique.CAIRS.Common.Document.UniqueDocumentBase, hideNewDeleteAction As Boolean)
        ' The single hideNewDeleteAction flag drives both the save-and-new option and the delete
        ' option of Settings, so the two are always hidden or shown together.
        MyBase.New(p_callBack, p_basicActions, FrmEditDocumentTemplateMain.Settings(, hideNewDeleteAction, hideNewDeleteAction), Nothing)
        InitializeComponent()
        m_schDocument = schDocument
        m_docFields = docFields
        ' Runs after InitializeComponent and after the field assignments, in the same order as the
        ' other constructors.
        New_AfterInitialize()
    End Sub

    Public Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal p_basicActions As Unique.CAIRS.Common.ActionSetBase, schDocument As Unique.CAIRS.Common.Schema.IClsHTMLNoteSchema, docFields As Unique.CAIRS.Common.Document.UniqueDocumentBase, hideNewDeleteAction As Boolean)
        MyBase.New(p_callBack, p_basicActions, FrmEditDocumentTemplateMain.Settings(, hideNewDeleteAction, hideNewDeleteAction), Nothing)
        InitializeComponent()
        m_schDocument = schDocument
        m_docFields = docFields
        New_AfterInitialize()
    End Sub

    ''' <summary>
    ''' DirectCast passes Nothing through unchanged, so a missing tool leaves the field empty and
    ''' its handler never fires, while a tool of another type throws InvalidCastException.
    ''' </summary>
    Private Sub New_AfterInitialize()
        '
        ' We need to find the font and color list objects that are hidden inside the tools for the template
        ' editor so we can work with them.
        '
        m_fontList = DirectCast(m_Toolbar.SettingsToolHelper.FindToolItemInRibbon(CustomKeys.FontName), FontListTool)
        m_colorList = DirectCast(m_Toolbar.SettingsToolHelper.FindToolItemInRibbon(CustomKeys.FontTextColor), PopupColorPickerTool)
    End Sub

    Private Shared Function Settings(Optional ByVal customCaption As String = Nothing, Optional ByVal hideDefaultSaveAndNewAction As Boolean = False, Optional ByVal hideDefaultDeleteAction As Boolean = False) As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
        ' The = comparison treats Nothing as equal to String.Empty, so both a missing caption and
        ' an empty caption fall back to the default title.
        Dim inst As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper(If(customCaption = String.Empty, "Document Template Editor", customCaption))

        inst.HideRefreshAction = True
        inst.HideDefaultSaveAndNewAction = hideDefaultSaveAndNewAction
        inst.HideDefaultDeleteAction = hideDefaultDeleteAction

        ' The five tools are added between BeginNewGroup and FinishNewGroup, which places them
        ' together in one ribbon group named Font.
        inst.BeginNewGroup()
        inst.AddButtonTool(CustomKeys.FontBold, "Bold", My.Resources.Images.TextBoldHS, RibbonToolSize.Normal, , "Makes the selected text in the editor bold")
        inst.AddButtonTool(CustomKeys.FontItalic, "Italic", My.Resources.Images.TextItalicHS, RibbonToolSize.Normal, , "Makes the selected text in the editor italic")
        inst.AddButtonTool(CustomKeys.FontUnderline, "Underline", My.Resources.Images.TextUnderlineHS, RibbonToolSize.Normal, , "Makes the selected text in the editor underlined")
        inst.AddColorListTool(CustomKeys.FontTextColor, "Text Color", My.Resources.Images.TextColor_fontHS, RibbonToolSize.Normal, "Changes the color of the selected text in the editor")
        inst.AddFontListTool(CustomKeys.FontName, "Font", My.Resources.Images.TextFontHS, RibbonToolSize.Normal, "Changes the font of the selected text in the editor")
        inst.FinishNewGroup("Font", "Font")

        Return inst
    End Function

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return Me.CreateDetailsForm_AfterFormCreated(New FrmEditDocumentTemplateDetail(Me.m_basicActions, Me.m_schDocument, Me.m_docFields))
    End Function

    Private ReadOnly Property FrmEditorDetails As FrmEditDocumentTemplateDetail
        Get
            ' This cast holds only while m_frmDetails is the FrmEditDocumentTemplateDetail built
            ' in CreateDetailsForm; any other type throws InvalidCastException.
            Return DirectCast(Me.m_frmDetails, FrmEditDocumentTemplateDetail)
        End Get
    End Property

    ''' <summary>
    ''' Only the three style toggles are handled here, and every other key, including the base
    ''' toolbar actions, goes to the base class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As ToolClickEventArgs)
        Select e.Tool.Key
            Case CustomKeys.FontBold
                Me.PerformAction(Infragistics.Win.FormattedLinkLabel.FormattedLinkEditorAction.Bold)
            Case CustomKeys.FontItalic
                Me.PerformAction(Infragistics.Win.FormattedLinkLabel.FormattedLinkEditorAction.Italic)
            Case CustomKeys.FontUnderline
                Me.PerformAction(Infragistics.Win.FormattedLinkLabel.FormattedLinkEditorAction.Underline)
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' shift and control default to False, and ManageCustomActions ignores the Boolean result.
    ''' </summary>
    Private Function PerformAction(ByVal whichAction As Infragistics.Win.FormattedLinkLabel.FormattedLinkEditorAction, Optional ByVal shift As Boolean = False, Optional ByVal control As Boolean = False) As Boolean
        Return Me.FrmEditorDetails.PerformAction(whichAction, shift, control)
    End Function

    Private Sub m_fontList_ToolValueChanged(sender As System.Object, e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles m_fontList.ToolValueChanged
        ' The tool value is read through ComboBoxTool, and a Nothing value applies no style.
        Dim fontName As Object = DirectCast(Me.m_fontList, Infragistics.Win.UltraWinToolbars.ComboBoxTool).Value
        If fontName IsNot Nothing Then
            Dim selectedText As String = Me.FrmEditorDetails.txtEditor.EditInfo.GetSelectedValueAsString(True)
            Dim selectedHTML As String = Me.FrmEditorDetails.txtEditor.EditInfo.GetSelectedValueAsString(False)
            ' The declaration is applied to the current selection in txtEditor, so choosing Arial
            ' applies "font-family: Arial".
            Me.FrmEditorDetails.txtEditor.EditInfo.ApplyStyle("font-family: " & fontName.ToString, False)
        End If
    End Sub

    Private Sub m_colorList_ToolValueChanged(sender As System.Object, e As Infragistics.Win.UltraWinToolbars.ToolEventArgs) Handles m_colorList.ToolValueChanged
        Dim fontColor As Color = Me.m_colorList.SelectedColor
        ' For red 255, green 0 and blue 128, CreateRGBString supplies the hex digits after "#",
        ' and the declaration is applied to the selected text.
        Me.FrmEditorDetails.txtEditor.EditInfo.ApplyStyle("Color: #" & CreateRGBString(fontColor), False)
    End Sub

    Private Function CreateRGBString(ByVal thisColor As Color) As String
        ' Hex gives uppercase digits without leading zeros, so Hex(0) is "0" while Hex(255) is
        ' "FF". Each channel therefore passes through PadRightJustified with width 2 and fill "0"
        ' before the parts are joined in red, green, blue order.
        CreateRGBString = StringManip.PadRightJustified(Hex(thisColor.R), 2, "0"c) & StringManip.PadRightJustified(Hex(thisColor.G), 2, "0"c) & StringManip.PadRightJustified(Hex(thisColor.B), 2, "0"c)
    End Function

End Class
