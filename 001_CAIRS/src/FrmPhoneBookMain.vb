' Builds the phone book editing window on top of the generic edit form. It supplies a listing
' action, a ribbon layout and a phone book detail form. GetSettings lays out two ribbon groups:
' one to show details or history, and one with two conflict-resolution buttons.
' ManageCustomActions receives tool clicks and either shows details or passes a conflict choice to
' the detail form that CreateDetailsForm stored in m_frmPhoneDetail. Every other key goes to the
' base class.
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.Storage
Imports CAIRS.ControlUtilities.UltraToolbar
Imports Infragistics.Shared
Imports System.Xml.XPath

Public Class FrmPhoneBookMain
    Inherits FrmGenericEditMain

    ''' <summary>
    ''' Tool keys shared by GetSettings and ManageCustomActions; the conflict keys also serve as the
    ''' button captions.
    ''' </summary>
    Private Class CustomKeys
        Public Const ResolveConflictAcceptPhoneBook As String = "Accept Phone Book Data"
        Public Const ResolveConflictAcceptSetDevice As String = "Accept Set Device Data"
        Public Const ResolveConflictGroup As String = "Conflict Resolution"
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewDetailsItem As String = "ViewDetails.ShowItem"
    End Class

    Private m_frmPhoneDetail As FrmPhoneBookDetail

    ''' <summary>
    ''' GetSettings is Shared, so it can be called in the base constructor's arguments before this
    ''' instance exists.
    ''' </summary>
    Sub New(ByVal p_callBack As Callback)
        MyBase.New(p_callBack, _
                   New Actions.PhoneBookListing, _
                   GetSettings, Nothing)
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings() As ToolHelper
        Dim s As ToolHelper = New ToolHelper("Phone Book", 0L)

        s.BeginNewGroup()
        s.AddStateButtonTool(CustomKeys.ViewDetails,
                             "General",
                             My.Resources.Images.Directory_32,
                             RibbonToolSize.Large,
                             Nothing, "StaySelected", False)
        AddHistoryStateButtonTool(s)
        s.FinishNewGroup("Show", "Show", False)

        s.BeginNewGroup()
        s.AddButtonTool(CustomKeys.ResolveConflictAcceptPhoneBook, _
                        CustomKeys.ResolveConflictAcceptPhoneBook, My.Resources.Images.Directory_32, _
                        RibbonToolSize.Large, False, Nothing, False, True, -1)
        s.AddButtonTool(CustomKeys.ResolveConflictAcceptSetDevice, _
                        CustomKeys.ResolveConflictAcceptSetDevice, My.Resources.Images.Set_Device_32, _
                        RibbonToolSize.Large, False, Nothing, False, True, -1)

        s.FinishNewGroup(CustomKeys.ResolveConflictGroup, CustomKeys.ResolveConflictGroup, False)

        s.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return s
    End Function

    Protected Overrides Sub ManageCustomActions(sender As Object, e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
        Select Case e.Tool.Key
            ' The ribbon button key and its item key both show the details the same way.
            Case CustomKeys.ViewDetails, CustomKeys.ViewDetailsItem
                ShowDetailsFromRibbon()
            Case CustomKeys.ResolveConflictAcceptPhoneBook
                ' Relies on CreateDetailsForm having already run; before that, m_frmPhoneDetail is
                ' Nothing.
                m_frmPhoneDetail.ResolveConflictAcceptPhoneBook()
            Case CustomKeys.ResolveConflictAcceptSetDevice
                m_frmPhoneDetail.ResolveConflictAcceptSetDevice()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select
    End Sub

    ''' <summary>
    ''' Keeps a typed reference to the new detail form so the conflict buttons can call its resolve
    ''' methods.
    ''' </summary>
    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        m_frmPhoneDetail = New FrmPhoneBookDetail()
        Return m_frmPhoneDetail
    End Function

    ''' <summary>
    ''' Passes straight through to the base save with no added behaviour.
    ''' </summary>
    Friend Overrides Function SaveAll(closeAfterSave As Boolean) As Boolean
        Return MyBase.SaveAll(closeAfterSave)
    End Function

End Class
