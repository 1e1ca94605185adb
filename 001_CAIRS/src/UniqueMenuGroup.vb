' Extends an explorer bar group so it can carry a menu item and a group navigation control. Both
' are plain stored references that the group itself never reads or changes.
Imports Unique.Utilities.Menu
Imports Infragistics.Win.UltraWinExplorerBar

Public Class UniqueMenuGroup
    Inherits UltraExplorerBarGroup

    Private m_menuItem As MenuItem

    Private m_groupNavControl As GroupNavControl

    Public Sub New(ByVal key As String)
        MyBase.New(key)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    Public Property MenuItem() As MenuItem
        Get
            Return m_menuItem
        End Get
        Set(ByVal Value As MenuItem)
            m_menuItem = Value
        End Set
    End Property

    Public Property NavControl() As GroupNavControl
        Get
            Return m_groupNavControl
        End Get
        Set(ByVal Value As GroupNavControl)
            m_groupNavControl = Value
        End Set
    End Property
End Class
