' Sets up a connectivity user control. The constructor builds the designer components, then
' attaches an exception presenter, standard grid styling and a right-click Delete menu, and shows
' the nearest-building tab only when settings allow. ShowContextMenu hands the clicked row to the
' delete handler through the menu's Tag, so the menu must be shown for a row before Delete runs.
' Cell updates are routed by band key to view-specific handlers, and any exception from them is
' shown in an error form.
Imports Microsoft.VisualBasic.CompilerServices
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Documents.Word
Imports Unique.CAIRS.ClientFacade


Partial Public Class FacilitiesConnectivityControl
    Inherits System.Windows.Forms.UserControl
    Implements Utilities.BaseClass.IWaitConfigCustom

#Region "IWaitConfig Members"

    Public Property SkipLoadIndicator As Boolean Implements Utilities.BaseClass.IWaitConfigCustom.SkipLoadIndicator

    ''' <summary>
    ''' SkipLoadIndicator only stops the circle from being turned on; TurnOffWait still clears it.
    ''' </summary>
    Public Sub TurnOnWait() Implements Utilities.BaseClass.IWaitConfigCustom.TurnOnWait
        If SkipLoadIndicator Then Exit Sub
        RotatingCircleManager.SetWaitCircleState(Me.RotatingCircle1, True)
    End Sub

    Public Sub TurnOffWait() Implements Utilities.BaseClass.IWaitConfigCustom.TurnOffWait
        RotatingCircleManager.SetWaitCircleState(Me.RotatingCircle1, False)
    End Sub

#End Region

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Initialize()

    End Sub

    Private Sub Initialize()
        m_exceptionManager = New Unique.CAIRS.UI.UICore.Utilities.ExceptionPresenter(Me)

        Displays.ApplyStandardGridAppearance(uGrid, False)

        New_InitializeDeletePopupMenu()

        ' With no application settings loaded the tab is shown; otherwise the named setting
        ' decides, with False passed as its default.
        If ShowNearestBuilding() = True Then
            Me.pageNearestBuilding.Tab.Visible = True
            InitChkNearestBuildingIncludeTotalPaths()
        Else
            Me.pageNearestBuilding.Tab.Visible = False
        End If

        SetMultipleRecordVisibility()

    End Sub

    Private Function ShowNearestBuilding() As Boolean
        If Unique.Framework.SystemSetting.Data.ApplicationData.Settings Is Nothing Then Return True
        Return Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Show Nearest Building Button in Facilities", False)
    End Function

    Private Sub New_InitializeDeletePopupMenu()
        Me.ContextMenu1 = New ContextMenu
        ContextMenu1.MenuItems.Add("&Delete", AddressOf ContextMenu1RowDeleted)
    End Sub

    Private Sub ContextMenu1RowDeleted(ByVal sender As Object, ByVal e As EventArgs)
        DeleteSelectedRows()
    End Sub

    Private Sub DeleteSelectedRows()
        Dim uRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        ' The row comes from the Tag stored by ShowContextMenu, so this relies on the menu having
        ' been opened over a row.
        uRow = CType(ContextMenu1.Tag, Infragistics.Win.UltraWinGrid.UltraGridRow)
        ' A False result from Delete means the row was not removed, and the user is told so.
        If Not uRow.Delete(True) Then
            DisplayMessage.ShowMessage("Failed to delete row.", MsgBoxStyle.Information, Nothing)
        End If
    End Sub

    Private Sub ShowContextMenu(ByVal location As Point, _
                ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)

        Me.ContextMenu1.Tag = row
        Me.ContextMenu1.Show(uGrid, location)

    End Sub

    Private Sub AfterCrossCellUpdate(ByVal cellUpdated As Infragistics.Win.UltraWinGrid.UltraGridCell)
        Try
            ' Updates in any band other than these two keys are ignored.
            Select Case cellUpdated.Band.Key
                Case "ConnectivityTerminalList"
                    AfterCrossCellUpdate_TerminalView(cellUpdated.Column.Key, cellUpdated)
                Case "ConnectivityPathList"
                    AfterCrossCellUpdate_ConnectivityPathView(cellUpdated.Column.Key, cellUpdated)
            End Select
        Catch ex As Exception
            ' The catch covers both handlers, so a failure in either is reported instead of
            ' propagating to the grid event.
            DisplayMessage.ShowErrorForm(Me.FindForm, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    ''' <summary>
    ''' Starts as Guid.Empty.
    ''' </summary>
    Private _AdditionalRecordGuid As Guid = Guid.Empty

End Class
