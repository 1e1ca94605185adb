' Main late payment management window with a ribbon group that switches between the general list
' and a notice template sub-form. ManageCustomActions routes toolbar clicks by tool key.
' LoadNoticeForm creates the template sub-form lazily and keeps it in m_frmNotice for reuse; it is
' then either shown or asked to add a notice. SaveAll saves the list form first and the template
' form second.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Public Class FrmLatePaymentManagementMain
    Inherits FrmGenericListMain

    ''' <summary>
    ''' Stays Nothing until LoadNoticeForm succeeds. It is reset to Nothing if its list fails to
    ''' load, so the next request tries again.
    ''' </summary>
    Private m_frmNotice As FrmLatePaymentNoticeTemplateListDetail

    ''' <summary>
    ''' Tool keys shared by Settings, which registers the tools, and ManageCustomActions, which
    ''' dispatches on them.
    ''' </summary>
    Private Class CustomKeys
        Public Const ShowDetails As String = "ShowDetails"
        Public Const ShowNoticeTemplates As String = "ShowNoticeTemplates"
        Public Const AddNewNotice As String = "AddNewNotice"
    End Class
    Public Sub New()
        MyBase.New(Settings(), New ControlUtilities.Generic.UniqueActionSet(New LatePaymentActions, "Late Payment Management"))
        Me.InitializeComponent()

    End Sub

    ' Returns a settings object that includes the information necessary for the creation of the ultra toolbar
    ' as well as the toolbar callback methods
    Private Shared Function Settings() As ControlUtilities.UltraToolbar.ToolHelper
        Dim tool_helper As New ControlUtilities.UltraToolbar.ToolHelper("Late Payment Management", 0)
        tool_helper.BeginNewGroup()
        tool_helper.AddStateButtonTool(CustomKeys.ShowDetails, "General", My.Resources.Images.Accounts_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        Dim popMenu_NoticeTemplates As Infragistics.Win.UltraWinToolbars.PopupMenuTool = tool_helper.AddPopupMenuTool(CustomKeys.ShowNoticeTemplates, _
                                                            "Notice Templates", My.Resources.Images.Notepad_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, Infragistics.Win.UltraWinToolbars.DropDownArrowStyle.SegmentedStateButton)
        tool_helper.AddToolToPopupMenu(popMenu_NoticeTemplates, CustomKeys.AddNewNotice, "New Notice Template", My.Resources.Images.Notepad_Add_16, Nothing)

        tool_helper.FinishNewGroup("Show", "Show", False)
        ' Registers ShowDetails as the base form's view-details state tool key.
        tool_helper.ViewDetailsStateToolKey = CustomKeys.ShowDetails

        Return tool_helper
    End Function
    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Dim sToolKey As String = e.Tool.Key
        Select Case sToolKey
            Case CustomKeys.ShowDetails
                ShowList()
            Case CustomKeys.ShowNoticeTemplates
                ShowNoticeTemplates()
            Case CustomKeys.AddNewNotice
                ' If the template form cannot be loaded, the click does nothing further.
                If Me.LoadNoticeForm() = False Then Exit Sub
                Me.m_frmNotice.AddNewNotice()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub



    Private Sub ShowNoticeTemplates()
        ' If loading fails, the general list is shown instead.
        If Me.LoadNoticeForm = False Then ShowList() : Exit Sub
        ShowSubForm(Me.m_frmNotice)
    End Sub

    Private Function LoadNoticeForm() As Boolean
        If Me.m_frmNotice Is Nothing Then
            Me.m_frmNotice = New FrmLatePaymentNoticeTemplateListDetail
            ' The sub-form takes this form's display option and is parented to this form before
            ' its list loads.
            Me.m_frmNotice.FormDisplayOption = MyBase.FormDisplayOption()
            Me.m_frmNotice.MdiParent = Me
            If Me.m_frmNotice.LoadList = False Then
                Me.m_frmNotice.Dispose()
                Me.m_frmNotice = Nothing
                Return False
            End If
        End If
        Return True
    End Function


#Region "Save All"
    Protected Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        Dim mstrError As String
        ' A failed list save ends the function with the default False, before the template save
        ' and the callback.
        If Me.SaveStandardDataForm(Me.m_frmList) = False Then Exit Function
        ' A failed template save does not stop the callback. It only sets mstrError, which makes
        ' the function skip closing and return the default False.
        If Me.SaveStandardDataForm(Me.m_frmNotice) = False Then mstrError += "Late Payment Notice Templates"

        Me.SaveAll_CallbackAfterSave()
        If mstrError Is Nothing Then
            If closeAfterSave Then Me.Close()
            Return True
        End If

    End Function

#End Region

End Class
