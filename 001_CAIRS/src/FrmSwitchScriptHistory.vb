' Shows the switch script history list in a grid, with each request's script arguments as a child
' band, and fills three text boxes with the comm, event and trace log of the selected request. The
' constructor and the tree controller setup pick the list action key from the display mode
' ("Detail" or anything else). Activating a row records its request GUID and restarts a timer, so
' fast moves between rows load only the last one when the timer ticks. A double-click loads at
' once. The pending and loaded GUIDs are compared so that each request is fetched once.
#Region " Imports "

Imports Unique
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Infragistics.Win.UltraWinGrid

#End Region

Public Class FrmSwitchScriptHistory

    ''' <summary>
    ''' Shared, so every open instance sees one value. The tree controller setup below reads this
    ''' field only when the action set has no list key yet.
    ''' </summary>
    Public Shared displayList As String = ""
    Public Sub New(Optional ByVal p_displayList As String = "")

        ' The action set is built by a shared function because it must exist before the base
        ' constructor runs and before the form's controls do.
        MyBase.New(MyActionSet(p_displayList), False, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This runs after the base constructor. Every new instance overwrites the shared value,
        ' and the default argument writes an empty string.
        displayList = p_displayList

        ' These assignments need the controls that InitializeComponent creates. The assignment to
        ' m_ultraGridList also attaches its Handles event methods below.
        Me.GridControl1 = Me.grdScriptHistory
        Me.GridSearchControl1 = Me.srchScriptHistory
        Me.m_ultraGridList = Me.grdScriptHistory.uGrid
        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1

    End Sub
    Private Shared Function MyActionSet(ByVal p_displayList As String) As UniqueActionSet

        Dim retVal As New UniqueActionSet(New Actions.SwitchScriptHistory, "Switch Script History")
        retVal.ImageForBanner = My.Resources.Images.WOPR_Scripts_32

        ' The comparison is exact and case-sensitive. Any other value, including an empty one,
        ' selects the plain list key.
        If p_displayList = "Detail" Then
            retVal.ListActionKey = "SwitchScriptHistory.LIST.Detail"
        Else
            retVal.ListActionKey = "SwitchScriptHistory.LIST"
        End If

        Return retVal

    End Function

#Region " Data Loading "

    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean

        If Not MyBase.LoadList_AfterDataLoaded Then Return False

        ' Runs only after the base load succeeds. "g" is the standard short date plus short time
        ' pattern, so request dates show their time as well.
        m_ultraGridList.Rows.Band.Columns(Schema.View.SwitchScriptHistory.Fields.Request_Date.ToString).Format = "g"

        Return True

    End Function

#End Region
#Region " Tree Controller Events "
    Private WithEvents m_treeReference As UniqueGridTreeController
    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As UniqueGridTreeController, ByVal p_actionSet As UniqueActionSet)

        m_treeReference = treeController

        ' The list key must be set before the base call below, because that call loads the data.
        ' A key already set from the constructor argument is kept.
        If String.IsNullOrEmpty(p_actionSet.ListActionKey) Then
            If displayList = "Detail" Then
                p_actionSet.ListActionKey = "SwitchScriptHistory.LIST.Detail"
            Else
                p_actionSet.ListActionKey = "SwitchScriptHistory.LIST"
            End If
        End If

        ' The next line calls LoadData - keep this here to avoid double data loading
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)

        ' The child band is added after the base call has created and loaded the primary band. Its
        ' rows are looked up by passing the parent row's GUID column under the name "GUID".
        Dim requestParameterBand As ZenleMexBand = treeController.PrimaryBand.AddChildBand(ChildBandActionSet(), False)
        requestParameterBand.BandCaption = "Script Arguments"
        requestParameterBand.ParentRowSearchColumns.Add(New UniqueModelStateItem(Schema.View.SwitchScriptHistory.Fields.GUID.ToString, "GUID"))

    End Sub
    Private Function ChildBandActionSet() As UniqueActionSet

        ' The child band is given only an action key; its other arguments are Nothing.
        Return New UniqueActionSet("SwitchRequestParameterDetailed.SELECT", Nothing, Nothing, Nothing, Nothing, Nothing)

    End Function

#End Region

    Private m_lastRequestGuid As Guid
    Private m_loadRequestGuid As Guid
    Private Sub timLoadLog_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timLoadLog.Tick

        ' LoadLogData stops the timer itself, so a tick loads at most once. A later tick with
        ' matching GUIDs just stops the timer.
        If m_lastRequestGuid = m_loadRequestGuid Then
            timLoadLog.Stop()
        Else
            LoadLogData(m_lastRequestGuid)
        End If

    End Sub
    Private Sub m_ultraGridList_BeforeRowActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles m_ultraGridList.BeforeRowActivate

        'this code is NOT redundant, please do not remove it.
        timLoadLog.Stop()
        ' Stopping and restarting the timer delays the load until no other row has been activated
        ' for one full interval.
        m_lastRequestGuid = GetRequestGuidForSelectedRow(e.Row)
        timLoadLog.Start()

    End Sub


    Private Sub m_ultraGridList_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles m_ultraGridList.DoubleClickRow

        timLoadLog.Stop()
        m_lastRequestGuid = GetRequestGuidForSelectedRow(e.Row)

        ' Loads immediately, without waiting for the timer.
        LoadLogData(m_lastRequestGuid)

    End Sub

    Private Function GetRequestGuidForSelectedRow(ByVal gridRow As UltraGridRow) As Guid

        Dim requestIdString As String

        ' A script argument row holds its parent request's GUID in RequestGUID, so selecting an
        ' argument row shows the parent request's log.
        If gridRow.Band Is m_treeController.PrimaryBand.GridBand Then
            requestIdString = Schema.View.SwitchScriptHistory.Fields.GUID.ToString
        Else
            requestIdString = Schema.SwitchRequestParameter.Fields.RequestGUID.ToString
        End If

        Return GuidHelper.ObjectToGuid(gridRow.Cells(requestIdString).Value)

    End Function
    Private Sub LoadLogData(ByVal requestGuid As Guid)

        timLoadLog.Stop()

        ' Set before the transfer, so the timer treats this GUID as loaded even if the transfer
        ' fails or finds nothing.
        m_loadRequestGuid = requestGuid

        Dim log As New ModelState("SwitchScriptHistory.LIST.LogData")
        log.HashTable("GUID") = requestGuid

        Dim dr As DataRow = Nothing
        Dim dt As DataTable

        If TransferControl(log, Me, True) Then

            ' The reply may come back as a DataSet (its first table is used), as a DataTable, or
            ' as loose field values. Loose values are assembled into a single row of a table built
            ' from the SwitchRequestLog schema.
            If log.HashTable.Contains("DataSet") Then
                dt = (DirectCast(log.HashTable("DataSet"), DataSet)).Tables(0)
            ElseIf log.HashTable.Contains("DataTable") Then
                dt = DirectCast(log.HashTable("DataTable"), DataTable)
            Else
                Dim srl As New SwitchRequestLog
                dt = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(srl, False)
                dr = dt.NewRow()
                Dim add As Boolean
                For Each field As DBField In srl.DBFields
                    If log.HashTable.Contains(field.NameInView) Then
                        add = True
                        dr(field.NameInView) = log.HashTable(field.NameInView)
                    End If
                Next field
                ' The row is added only if at least one schema field was present in the reply.
                If add Then
                    dt.Rows.Add(dr)
                Else
                    dr = Nothing
                End If
            End If

            ' Only the first row is shown. An empty table leaves dr as Nothing.
            If dt.Rows.Count > 0 Then dr = dt.Rows(0)

        End If

        ' A failed transfer or an empty result clears all three boxes, so no log from a previous
        ' request stays on screen.
        If Not dr Is Nothing Then

            Dim srl As New SwitchRequestLog

            Me.txtComm.Text = dr(srl.Fn(SwitchRequestLog.Fields.CommData)).ToString
            Me.txtEvent.Text = dr(srl.Fn(SwitchRequestLog.Fields.EventData)).ToString
            Me.txtTrace.Text = dr(srl.Fn(SwitchRequestLog.Fields.TraceData)).ToString

        Else

            Me.txtComm.Text = String.Empty
            Me.txtEvent.Text = String.Empty
            Me.txtTrace.Text = String.Empty

        End If

    End Sub
    ''' <summary>
    ''' Reassigning this field moves the grid event handlers to the new grid.
    ''' </summary>
    Private WithEvents m_ultraGridList As Infragistics.Win.UltraWinGrid.UltraGrid


End Class
