
''' <summary>
''' Lists signed-in users in a grid bound through a "SecurityMonitor.LIST" model state, and opens a
''' detail form for a double-clicked user. InitForm creates a new model state, binds the grid, hides
''' the GUID column and registers the refresh action. It runs from the constructor, from LoadData
''' and from the refresh action, so each refresh reloads the list from scratch. SetViews reads
''' column captions from whatever table the grid is bound to, so it has data only after InitForm has
''' bound the grid.
''' </summary>
Public Class Frm_SettingsSecurityMonitor
    Inherits CAIRSMenuForm

    Private Const ADD_USER_IMAGE_INDEX As Integer = 0

#Region "Constructor"
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
        ' initialize the grid search control 
        GridSearchControl1.InitControl(SecurityMonitorGrid, , , False)
    End Sub
#End Region

    Public Overrides Sub LoadData()
        InitForm()
    End Sub

#Region " Init Form "
    ''' <summary>
    ''' Replaced on every InitForm call, and the grid is rebound to the newest instance each time.
    ''' </summary>
    Private m_modState As Unique.Utilities.ModelState

    Public Sub InitForm()

        m_modState = New Unique.Utilities.ModelState("SecurityMonitor.LIST")
        Try
            SecurityMonitorGrid.InitControl(m_modState)

            'hide GUID column
            SecurityMonitorGrid.uGrid.DisplayLayout.Bands(0).Columns("User_GUID").Hidden = True
        Catch ex As Exception
            ' Load errors are shown to the user and not rethrown, so the actions below are still set.
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try

        SetDefaultActions()
    End Sub
#End Region

#Region " Implement IViewableContainer Members "
    Public Overrides Sub SetDefaultActions()
        Me.SetAction("SignedUsers.Refresh", True)
    End Sub

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean

        ' A test-only call reports success without touching the grid.
        If (testOnly) Then
            Return True
        End If

        Dim dt As DataTable
        'assume the grid for now
        If TypeOf SecurityMonitorGrid.UltraGrid.DataSource Is DataTable Then
            dt = DirectCast(SecurityMonitorGrid.UltraGrid.DataSource, DataTable)
        Else
            Dim ds As DataSet
            ' Any source that is not a DataTable is cast as a DataSet, and an unbound grid's null
            ' source reaches this cast as Nothing.
            ds = DirectCast(SecurityMonitorGrid.UltraGrid.DataSource, DataSet)
            ' An unbound grid ends here with success, before any views are registered.
            If ds Is Nothing Then
                Return True
            End If
            dt = ds.Tables(0)
        End If

        If dt Is Nothing Then
            Return True
        End If
        ' An empty table registers no views, but the call still succeeds.
        If dt.Rows.Count <= 0 Then
            Return True
        End If
        ' Each view key is paired with the caption that the bound table gives that column.
        SetView("IP_Address", dt.Columns("IP_Address").Caption)
        SetView("Last_Name", dt.Columns("Last_Name").Caption)
        SetView("First_Name", dt.Columns("First_Name").Caption)
        SetView("User_Name", dt.Columns("User_Name").Caption)
        Return True

    End Function

    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return SecurityMonitorGrid.UltraGrid
    End Function

    Public Overrides Sub DoAction(ByVal actionKey As String)
        ' check if this user control must process this action
        Select Case actionKey
            ' Rebuilds the model state and rebinds the grid rather than refreshing rows in place.
            Case "SignedUsers.Refresh"
                'refresh list of signed users 
                InitForm()

        End Select
    End Sub

    Public Overrides Function GetImageListForActionItems() As System.Windows.Forms.ImageList
        Return Me.ImageList
    End Function
#End Region

    ''' <summary>
    ''' Reads the first selected row, not e.Row, and reads its cells by position: cell 1 must hold
    ''' GUID text, cell 2 the source, and cell 6 text that converts to a DateTime. A change in the
    ''' list's column order breaks these reads.
    ''' </summary>
    Private Sub SecurityMonitorGrid_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles SecurityMonitorGrid.DoubleClickRow
        'open the user details
        Dim userGuid As Guid = New Guid(SecurityMonitorGrid.uGrid.Selected.Rows(0).Cells.Item(1).Value.ToString)
        Dim userSource As String = CType(SecurityMonitorGrid.uGrid.Selected.Rows(0).Cells.Item(2).Value.ToString, String)
        Dim userDateLoggedIn As DateTime = CType(SecurityMonitorGrid.uGrid.Selected.Rows(0).Cells.Item(6).Value.ToString, DateTime)
        Dim frmdetail As Frm_SettingsSecurityMonitorDetail
        frmdetail = New Frm_SettingsSecurityMonitorDetail(m_e, userGuid, userSource, userDateLoggedIn)
        frmdetail.Show()
    End Sub

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' DO NOT TOUCH
        Dim asg As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SecurityMonitor)
        Return asg
    End Function


    Public Overrides ReadOnly Property ExportingSupported(ByVal whichFormat As CAIRS.CAIRSMenuForm.ExportFormat) As Boolean
        Get
            ' Export is enabled for every format.
            Return True
        End Get
    End Property

    Public Overrides ReadOnly Property PrintingSupported() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
