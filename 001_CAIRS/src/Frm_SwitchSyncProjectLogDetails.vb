' Shows sync project log entries in a two-level grid, with each entry's detail messages nested
' beneath it, loaded through the "SwitchSyncLog.LIST" and "SwitchSyncLog.LIST.Details" action
' sets. After the base class creates the tree controller, a child band is attached and matched to
' its parent rows by GUID. A data-loaded handler then formats the date columns of both bands.
' Editing a top-level row opens a progress form for that record, and the form never reports
' pending changes.
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Public Class Frm_SwitchSyncProjectLogDetails
    Inherits CAIRS.FrmGenericListDetails

    ''' <summary>
    ''' Used both as the caption of the child band's action set and as the child band's visible
    ''' caption.
    ''' </summary>
    Const bandCaption As String = "Sync Log Details"

    Public Sub New()
        MyBase.New( _
            MyActionSet(), _
            True, True)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

    Private Shared Function MyActionSet() As ControlUtilities.Generic.UniqueActionSet
        Dim CustomerActionSet As New ControlUtilities.Generic.UniqueActionSet( _
            "SwitchSyncLog.LIST", _
            Nothing, Nothing, Nothing, Nothing, "Sync Project Log")

        Return CustomerActionSet
    End Function
    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated( _
    ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController, _
    ByVal p_actionSet As ControlUtilities.Generic.UniqueActionSet)

        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        Dim childBand As ControlUtilities.GridTreeController.ZenleMexBand = _
            treeController.PrimaryBand.AddChildBand( _
            ChildBandActionSet(), False)

        childBand.BandCaption = bandCaption

        'Set parentrow Search Columns
        childBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))

        ' Registered after the child band exists, so each data load can format columns in both
        ' bands.
        AddHandler treeController.DataLoaded, AddressOf treeController_DataLoaded
    End Sub

    Private Sub treeController_DataLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)

        ' Band 0 is the primary log band and band 1 is the child band added above. The "g" pattern
        ' shows the short date and short time of the current culture.
        TreeController.UltraGridRef.DisplayLayout.Bands(0).Columns(SwitchSyncLog.Fields.Date_Time.ToString() ).Format = "g"
        TreeController.UltraGridRef.DisplayLayout.Bands(1).Columns(SwitchSyncLogDetails.Fields.Time_of_Message.ToString).Format = "g"

    End Sub

    Private Function ChildBandActionSet() As ControlUtilities.Generic.UniqueActionSet

        Dim actionSet As ControlUtilities.Generic.UniqueActionSet = _
            New ControlUtilities.Generic.UniqueActionSet( _
             "SwitchSyncLog.LIST.Details", _
             Nothing, Nothing, Nothing, Nothing, bandCaption)

        Return actionSet

    End Function

   Public Overrides Sub EditRecord(ByVal rowManager As ControlUtilities.GridTreeController.UniqueRowManager)

        ' A missing parent row manager marks a top-level log row, so edits on detail rows do
        ' nothing.
        If rowManager.ParentRowManager Is Nothing Then
            'Just parent rows
            Dim recordGuid As Guid = GuidHelper.ObjectToGuid(rowManager(SwitchSyncLog.Fields.GUID.ToString))
            Dim frm As New FrmSwitchSyncProgress
            frm.ShowProgress(recordGuid)
        End If

    End Sub

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            ' The grid is read-only, so there is never anything to save.
            Return False
        End Get
    End Property

End Class
