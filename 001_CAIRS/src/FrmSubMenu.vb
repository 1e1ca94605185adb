' Hosts a submenu control for a single menu item and titles the form with that item's name.
' Loading is deferred because LoadDataOnFormLoad is False. When LoadData runs, it binds the
' control once to the shared navigation model and the menu item, then focuses the control. The
' view, grid, image list and action overrides either do nothing or return Nothing or False.
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.DTO.Table

Public Class FrmSubMenu

#Region "Members "

    ''' <summary>
    ''' Set after the first successful binding so later LoadData calls leave the control untouched.
    ''' It stays False while the menu item is missing, so a later call can still bind.
    ''' </summary>
    Dim m_alreadyLoaded As Boolean

#End Region

#Region " Constructor "

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If e?.MenuItem IsNot Nothing Then
            Me.Text = e.MenuItem.Name
        End If
    End Sub

    Private Sub New()
        MyBase.New(Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

#End Region


    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        Return False
    End Function

    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Nothing
    End Function

    Public Overrides Function GetImageListForActionItems() As ImageList
        Return Nothing
    End Function

    Public Overrides Sub DoAction(actionKey As String)

    End Sub

    Public Overrides Sub SetDefaultActions()

    End Sub

    Public Overrides Sub LoadData()
        InitChildMenu()

    End Sub

    Public Overrides ReadOnly Property LoadDataOnFormLoad As Boolean
        Get
            Return False
        End Get
    End Property

#Region "New WPF Menu x "

    Private Sub InitChildMenu()
        If m_alreadyLoaded Then Exit Sub
        If m_e Is Nothing Then Exit Sub
        If m_e.MenuItem Is Nothing Then Exit Sub

        SubMenuControl1.NavViewModel = m_groupNavControl.NavModel
        SubMenuControl1.BoundMenu = m_e.MenuItem
        m_alreadyLoaded = True

        SetFormFocus()
    End Sub

    Public Overrides Sub SetFormFocus()
        MyBase.SetFormFocus()
        SubMenuControl1.SetFormFocus()
    End Sub
#End Region

End Class
