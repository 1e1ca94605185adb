' Shows the detail view of an imported metadata file and fills a tree grid with that file's
' history. After a record loads, a fresh tree controller is built over the pick-list grid and
' loads rows asynchronously for the record's GUID. Search stays disabled until the rows arrive,
' and double-clicking a row opens a history form for that row's GUID.
Imports Unique.CAIRS.Common.Actions.SystemMetadataImportFile
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase

Public Class FrmImportedMetadataDetail

#Region "New() and Class Variables"

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.SystemMetadataImportFile, Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        amcDetails = AmcMetadataFile
    End Sub

#End Region


    ''' <summary>
    ''' Replaced on every detail load, so its events always come from the current record's grid.
    ''' </summary>
    Private WithEvents m_treeTerminal As ControlUtilities.GridTreeController.UniqueGridTreeController


#Region "LoadDetails_AfterLoad()"
    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As System.Guid) As Boolean
        GrdMetadata.GridSearchControl1.DisableSearch()
        ' The old controller is disposed before a new one is made, so a reload doesn't leave a
        ' second controller bound to the same grid.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_treeTerminal)
        m_treeTerminal = Nothing
        m_treeTerminal = New ControlUtilities.GridTreeController.UniqueGridTreeController(GrdMetadata.grdPickList.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("SystemMetadataImportFile.LIST.FileHistory", Nothing, Nothing, Nothing, Nothing, Nothing))
        ' This returns before the rows arrive, which is why search is wired in AfterDataLoaded and
        ' not here.
        m_treeTerminal.LoadDataAsync(detailRecordGuid)
        '
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private Sub m_treeTerminal_AfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeTerminal.AfterDataLoaded
        ' This re-enables the search that was disabled at the start of the load, now that it has
        ' rows to search.
        GrdMetadata.GridSearchControl1.InitControl(m_treeTerminal, False)
    End Sub
    Private Sub m_treeTerminal_DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeTerminal.DoubleClickRow
        Dim metadataHistoryForm As New FrmMetadataHistoryMain(Nothing, 0L, Nothing)
        ' The GUID comes from the double-clicked row's "GUID" cell, not from the record shown on
        ' this form.
        Dim P As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.RowManager("GUID"))
        '
        metadataHistoryForm.ShowForm(P)
        '
    End Sub

#End Region


End Class
