''' <summary>
''' Tree node from the Infragistics UltraTree library that also carries a menu item and a hidden
''' flag, both kept as plain read-write values with no checks.
''' </summary>
Public Class UniqueTreeNode
    Inherits Infragistics.Win.UltraWinTree.UltraTreeNode
    Private m_menuItem As Unique.Utilities.Menu.MenuItem
    ''' <summary>
    ''' Starts as False until the Hidden property is set.
    ''' </summary>
    Private m_hidden As Boolean

    ''' <summary>
    ''' The text goes to the base node; menuItem is stored as given, even Nothing.
    ''' </summary>
    Public Sub New(ByVal text As String, ByVal menuItem As Unique.Utilities.Menu.MenuItem)
        MyBase.New(text)

        m_menuItem = menuItem
    End Sub

    Public Property Hidden() As Boolean
        Get
            Return m_hidden
        End Get
        Set(ByVal Value As Boolean)
            m_hidden = Value
        End Set
    End Property

    Public Property MenuItem() As Unique.Utilities.Menu.MenuItem
        Get
            Return m_menuItem
        End Get
        Set(ByVal Value As Unique.Utilities.Menu.MenuItem)
            m_menuItem = Value
        End Set
    End Property
End Class
