' Shows a grid of records bound to a fixed model-state key and offers one toolbar action that
' reloads it. Data is not fetched when the form opens; LoadData does the work. LoadData first
' detaches the search control, then InitForm builds a fresh model state, binds the grid and
' registers the toolbar action, and finally reattaches the search control to the grid. Printing
' and exporting use the grid returned by GetUltraGrid.
Imports Infragistics.Documents.Excel
Imports Unique.CAIRS.Common.Actions

Public Class FrmMissingUnbilledAuthcodeMenu
    Inherits CAIRSMenuForm
    ''' <summary>
    ''' Replaced with a new instance on every InitForm call, so each reload starts from a fresh
    ''' model state.
    ''' </summary>
    Dim m_modState As Unique.Utilities.ModelState
    Const REFRESH_IMAGE_INDEX As Integer = 1

#Region "Public Overrides Methods"
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Overrides ReadOnly Property LoadDataOnFormLoad() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Reruns InitForm without the search-control detach and reattach that LoadData wraps around
    ''' it.
    ''' </summary>
    Private Sub Callback()
        InitForm()

    End Sub

    Public Overrides Sub LoadData()
        'Reset the control 
        GridSearchControl1.InitControl(Nothing, "", False, True)
        InitForm()
        GridSearchControl1.InitControl(GridControl1, "", True)
    End Sub
#End Region
#Region "Init Form"
    Private Sub InitForm()
        m_modState = New Unique.Utilities.ModelState("ActiveCalls.LIST.MissingUnbilledAuthorizations")
        GridControl1.InitControl(m_modState, False, True)

        SetDefaultActions()
    End Sub

#End Region
#Region "Toolbar functions"
    Public Overrides Sub SetDefaultActions()
        ' This key must match the Case text in DoAction exactly, or clicking the action does
        ' nothing.
        SetAction("Refresh Status", True, REFRESH_IMAGE_INDEX)
    End Sub

    Public Overrides Sub DoAction(ByVal actionKey As String)
        ' Any other key falls through and is ignored.
        Select Case actionKey
            Case "Refresh Status"
                LoadData()
        End Select
    End Sub

#End Region

#Region "Control Events"
    Sub RowsSelectedEvent(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles GridControl1.AfterSelectChange
        SetActionsAndViews()
    End Sub

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        ' Both paths return False, so selecting rows never changes the views.
        If testOnly Then
            Return False    ' Nothing to do
        End If

        Dim table As DataTable
        If TypeOf GridControl1.UltraGrid.DataSource Is DataTable Then
            table = GridControl1.UltraGrid.DataSource
        Else
            Dim tableSet As DataSet = GridControl1.UltraGrid.DataSource
            table = tableSet.Tables(0)
        End If

        Return False
    End Function

    Public Overrides Function GetImageListForActionItems() As System.Windows.Forms.ImageList
        Return ImageList1
    End Function
#End Region

#Region "Exports"
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' Wraps the ActiveCalls action set in a security group for callers that query related
        ' actions.
        Dim actionSecurityGroup As Unique.Utilities.Menu.IActionSecurityGroup = New ActionSecurityGroup(New Unique.CAIRS.Common.Actions.ActiveCalls())
        Return actionSecurityGroup
    End Function
    Public Overrides ReadOnly Property ReportSupported() As Boolean
        Get
            Return False
        End Get
    End Property
    Public Overrides ReadOnly Property PrintingSupported() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Overrides ReadOnly Property ExportingSupported(ByVal whichFormat As ExportFormat) As Boolean
        Get
            ' True for every export format.
            Return True
        End Get
    End Property
    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return GridControl1.UltraGrid
    End Function
#End Region
End Class
