' Fetches the SMA log records and shows them in a grid with a search control. The constructor
' stores the navigation control and builds the designer controls before InitForm runs, because the
' load fills those controls. InitForm, which LoadData also calls to refresh, sends the
' "SMALogging.LIST" action through WinController and reads the DataSet it leaves behind. The other
' base-class hooks do nothing or return Nothing or False.
Imports Unique.Utilities

Public Class FrmSettingsSMALogging
    Inherits CAIRSMenuForm

    Public Sub New(ByVal grpNavControl As GroupNavControl)
        m_groupNavControl = grpNavControl

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        InitForm()
    End Sub

    Public Sub InitForm()
        Me.SetDefaultActions()


        LoadSMALogs()
    End Sub

    Public Overrides Sub SetDefaultActions()
    End Sub

    Public Overrides Function SetViews(Optional testOnly As Boolean = False) As Boolean
        Return False
    End Function
    Public Overrides Sub DoAction(ByVal actionKey As String)

    End Sub

    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Nothing
    End Function
    Public Overrides Function GetImageListForActionItems() As ImageList
        Return Nothing
    End Function

    Public Overrides Sub LoadData()
        Me.InitForm()
    End Sub

    ''' <summary>
    ''' If the fetch fails, the error is shown and an empty DataSet is used, so the grid and search
    ''' control are still set up. The grid is set up first because the search control is bound to
    ''' it.
    ''' </summary>
    Private Sub LoadSMALogs()
        Dim modState As New ModelState("SMALogging.LIST")
        Dim dsResult As DataSet

        Try
            WinController.TransferControl(modState)
            dsResult = CType(modState.HashTable("DataSet"), DataSet)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            dsResult = New DataSet
        End Try

        Me.GridControl1.InitControl(dsResult, False, 0, True)
        Me.GridSearchControl1.InitControl(Me.GridControl1, "", True, False)

    End Sub
End Class
