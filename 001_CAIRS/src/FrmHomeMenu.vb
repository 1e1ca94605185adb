Imports System.Windows.Forms
Imports System.Windows.Forms.WebBrowser
Imports Unique.CAIRS.UI

''' <summary>
''' Form to load the latest CAIRS info to the home screen
''' </summary>
Public Class FrmHomeMenu

    ''' <summary>
    ''' Without a menu item the title stays as the designer text "FrmHomeMenu".
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If e.MenuItem IsNot Nothing Then
            Me.Text = e.MenuItem.Name
        End If

    End Sub

    ''' <summary>
    ''' Only call in the designer, never by real code!!
    ''' </summary>
    Private Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean

    End Function

    ''' <summary>
    ''' This window has no grid, so callers get Nothing.
    ''' </summary>
    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Nothing
    End Function

    Public Overrides Function GetImageListForActionItems() As ImageList

    End Function

    Public Overrides Sub DoAction(ByVal actionKey As String)
    End Sub

    Public Overrides Sub SetDefaultActions()
    End Sub

    ''' <summary>
    ''' A failure building or assigning the feed address is shown inside the same browser, so the
    ''' error appears where the feed would be.
    ''' </summary>
    Public Overrides Sub LoadData()

        Try
            WebBrowser1.Url = New System.Uri("http://feed.vendor.example/feed/cairsfeed.html")
        Catch ex As Exception
            Dim exceptionPresenter As New Unique.CAIRS.UI.UICore.Utilities.ExceptionPresenter(Me)
            exceptionPresenter.LoadExceptionIntoBrowser(ex, WebBrowser1)
        End Try

    End Sub

    Public Overrides ReadOnly Property LoadDataOnFormLoad() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
