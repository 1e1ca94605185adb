' Shows subscriber portal records in a menu tree grid with three views (cell phone, DSN phone,
' circuit), each loading its own list action key. The shared Settings builds the menu
' configuration and runs before the base constructor, replacing the shared action instance.
' DoViewGrouping reloads the list when a view is picked, and edits only show a message.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.CairsWinForm.Controls
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ActionBase.CommonAction
Imports Unique.Utilities.Menu

Public Class FrmPortalViewMenu
    Inherits CAIRSMenuTreeForm

#Region "CustomView"

    ''' <summary>
    ''' These captions are also the keys DoViewGrouping matches on, so renaming one changes both the
    ''' shown view name and its selection.
    ''' </summary>
    Private Class CustomViewList
        Public Const ViewByCellPhone As String = "Cell Phone"
        Public Const ViewByDSNPhone As String = "DSN Phone"
        Public Const ViewByCircuit As String = "Circuit"
    End Class

#End Region

#Region "Member Variables"

    ''' <summary>
    ''' Shared, so each Settings call replaces it for all open instances.
    ''' </summary>
    Private Shared m_actions As SubscriberPortalViews
    Private WithEvents m_grdCalls As UltraGrid
    Private WithEvents m_CairsGridCalls As GridControl

#End Region

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)

        Me.InitializeComponent()

        ' Both the wrapper and its inner UltraGrid are kept WithEvents so events from either can
        ' be handled.
        Me.m_CairsGridCalls = Me.grdPickList
        Me.m_grdCalls = Me.grdPickList.UltraGrid

    End Sub

#Region "Shared Methods"

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        m_actions = New SubscriberPortalViews()
        Dim menuListHelper As New CAIRSMenuListForm.MenuListHelper(m_actions)
        ' The cell phone key is the default list, also used by the Case Else branch in
        ' DoViewGrouping.
        menuListHelper.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("SubscriberPortalViews.LIST.PortalCell", -1, Nothing)
        menuListHelper.BannerImage = My.Resources.Images.Portal_Views_24
        menuListHelper.Caption = "Subscriber Portal Views"
        Dim imageList As New ImageList()
        imageList.TransparentColor = Color.Transparent
        menuListHelper.ImageList = imageList
        menuListHelper.ViewList.Add(CustomViewList.ViewByCellPhone)
        menuListHelper.ViewList.Add(CustomViewList.ViewByDSNPhone)
        menuListHelper.ViewList.Add(CustomViewList.ViewByCircuit)

        menuListHelper.ShowAllViews = True
        menuListHelper.IncludeSimpleView = False

        Return menuListHelper
    End Function

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        Select Case columnName
            Case CustomViewList.ViewByCellPhone
                Me.InitForm("SubscriberPortalViews.LIST.PortalCell")
            Case CustomViewList.ViewByDSNPhone
                Me.InitForm("SubscriberPortalViews.LIST.PortalDSNPhone")
            Case CustomViewList.ViewByCircuit
                Me.InitForm("SubscriberPortalViews.LIST.PortalCircuit")
            Case Else
                ' Any other caption falls back to the default key from Settings, the cell phone
                ' list.
                Me.InitForm(Me.m_Settings.ActionItems.List.Key)
        End Select
    End Sub

    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim actions As New ActionSecurityGroup(New SubscriberPortalViews())
        actions.AddActionClass(New SubscriberPortalViews(), "Dropdown Management")

        Return actions
    End Function

#End Region

    ''' <summary>
    ''' Records are never edited here, so no edit form is built.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As UltraGridRow)
        DisplayMessage.Show("This record is not editable.")
    End Sub

#Region "Properties"

    ''' <summary>
    ''' With IncludeSimpleView False in Settings, only the three custom views are offered.
    ''' </summary>
    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

End Class
