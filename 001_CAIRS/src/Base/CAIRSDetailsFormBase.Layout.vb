Imports CAIRS.ControlUtilities

''' <summary>
''' The pane layout of a data form and the window that shows it: a form with docked panes names its
''' dock manager (FormLayoutUltraDockManager) and the version of its layout (FormLayoutVersion); the
''' window (IUniqueToolbarProvider) applies the stored layout when the form is shown and keeps the
''' last layout when the form closes.
''' </summary>
Partial Public Class CAIRSDetailsFormBase

    Private m_layoutManager As DockManager.LayoutManager

    ''' <summary>The dock manager whose pane layout the form keeps (Nothing: the form has no docked panes).</summary>
    Public Property FormLayoutUltraDockManager As Infragistics.Win.UltraWinDock.UltraDockManager

    ''' <summary>The version of the form's pane layout: raised when the panes change, so layouts stored for an older version are not applied.</summary>
    Public Property FormLayoutVersion As Integer

    ''' <summary>
    ''' The key under which the form's pane layouts are stored when one form has differently laid-out
    ''' variants (for example "CiscoPhoneEnhanced"); Nothing: one set of layouts for the form.
    ''' </summary>
    Public Property FormLayoutConfigKey As String

    ''' <summary>The manager of the form's pane layout while the form is shown (Nothing before that, or without docked panes).</summary>
    Public ReadOnly Property FormLayoutManager As DockManager.LayoutManager
        Get
            Return m_layoutManager
        End Get
    End Property

    ''' <summary>The window showing this form, when it has a ribbon (an edit or list window); else Nothing.</summary>
    Protected ReadOnly Property ParentToolbar As IUniqueToolbarProvider
        Get
            Return TryCast(Me.MdiParent, IUniqueToolbarProvider)
        End Get
    End Property

    ''' <summary>The caption of the showing window's ribbon settings (e.g. "Sites"); empty without such a window.</summary>
    Protected ReadOnly Property ParentFormToolbarCaption As String
        Get
            Dim provider As IUniqueToolbarProvider = ParentToolbar
            If provider Is Nothing OrElse provider.ToolHelper Is Nothing OrElse provider.ToolHelper.FormCaption Is Nothing Then Return String.Empty
            Return provider.ToolHelper.FormCaption
        End Get
    End Property

    Private Sub CAIRSDetailsFormBase_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        If FormLayoutUltraDockManager Is Nothing OrElse ParentToolbar Is Nothing Then Exit Sub
        m_layoutManager = New DockManager.LayoutManager(FormLayoutUltraDockManager, Me, FormLayoutConfigKey, FormLayoutVersion)
        ParentToolbar.LoadDockManagerLayout(m_layoutManager)
    End Sub

    Private Sub CAIRSDetailsFormBase_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        If m_layoutManager Is Nothing OrElse e.Cancel Then Exit Sub
        Dim provider As IUniqueToolbarProvider = ParentToolbar
        If provider IsNot Nothing Then provider.SaveDockManagerLayout(m_layoutManager)
        m_layoutManager.Dispose()
        m_layoutManager = Nothing
    End Sub

End Class
