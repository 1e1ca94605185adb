' Edits a building together with four grids tied to it: terminals with their connections and
' connection paths, frames with blocks and connection paths, emergency response locations, and
' connectivity. LoadDetails_AfterLoad rebuilds one tree controller per grid from the building
' GUID, and AfterRowAdded handlers or row factories write parent keys into each new row.
' SaveDetails_AfterSave saves the trees one after another and stops at the first failure, while
' HasChanges and export cover all four trees. The terminal tree also drives a merge command in its
' context menu, the selection summary in GetSelectedTerminal, and one of the targets for GPS
' readings.
Option Strict Off
Option Explicit On

Imports Unique
Imports Unique.CAIRS
Imports Unique.Utilities
Imports Unique.Framework

Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports System.Drawing
Imports Infragistics.Win

''' <summary>
''' Handles editing a building, terminal, its connectivity and ERLs.
''' </summary>
Public Class FrmBuildingTerminalDetails
    Inherits FrmGenericEditDetails


    ''' <summary>
    ''' Initializes the form using the building GUID to retrieve the proper terminal in the gridview.
    ''' </summary>
    ''' <param name="terminalToSelect">The terminal number (not the GUID) to initially activate in the grid.</param>
    Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal terminalToSelect As String)
        ' Chains to the private constructor so the base form and its components exist first, then
        ' stores the terminal number. m_terminalName is read only in
        ' m_treeTerminal_AfterDataLoaded, and the terminal load starts from LoadDetails_AfterLoad
        ' rather than from a constructor, so the value is already set when the grid fills.
        Me.New(deleteFunction)
        m_terminalName = terminalToSelect
    End Sub

    ''' <summary>
    ''' Private, so callers must supply a terminal number through the public overload. The base form
    ''' receives a Building action set, the delete delegate and False.
    ''' </summary>
    Private Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New(New Unique.CAIRS.Common.Actions.Building, deleteFunction, False)
        InitializeComponent()

        ' amcDetails is the base form's detail control. Pointing it at amcSubFormDerived lets the
        ' building branch of the GPS update, BuildingHasFocus and the site lookup in
        ' TerminalConnectionBandManager all work on this form's own control.
        amcDetails = amcSubFormDerived

        FormLayoutVersion = 4
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    ''' <summary>
    ''' Each loader disposes its previous controller, builds a new one keyed by the building GUID
    ''' and starts its load. No load result is checked here, so this always returns True. The
    ''' terminal tree is built first.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        LoadDetails_Terminal(detailRecordGuid)
        LoadDetails_ERL(detailRecordGuid)
        LoadDetails_Frame(detailRecordGuid)
        LoadDetails_Connectivity(detailRecordGuid)

        Return True
    End Function

    ''' <summary>
    ''' Replaced on every reload. WithEvents lets m_treeConnectivity_AfterRowAdded follow whichever
    ''' controller is currently assigned.
    ''' </summary>
    Private WithEvents m_treeConnectivity As UniqueGridTreeController

    Private Sub LoadDetails_Connectivity(ByVal detailRecordGuid As Guid)
        'Ensure previous tree controller has been disposed
        Utilities.ObjectHelper.DisposeExistingObject(m_treeConnectivity)
        ' Cleared before the new controller is built, so that if construction below throws, the
        ' field does not keep pointing at the disposed controller.
        m_treeConnectivity = Nothing

        ' Replaces the list and modify keys with the EditByBuilding variants. The other keys stay
        ' as the action set builds them.
        Dim uasConnectivity As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.Connectivity, "Connectivity")
        uasConnectivity.ListActionKey = "Connectivity.LIST.EditByBuilding"
        uasConnectivity.ModifyActionKey = "Connectivity.UPDATE.EditByBuilding"

        m_treeConnectivity = New GridTreeController.UniqueGridTreeController(grdConnectivity.grdPickList.UltraGrid, uasConnectivity)

        grdConnectivity.GridSearchControl1.BannerLabelText = String.Empty 'Clear out banner text
        ' Unlike the other grids, this search control is nested inside grdConnectivity and
        ' receives False rather than Nothing as its second argument.
        grdConnectivity.GridSearchControl1.InitControl(m_treeConnectivity, False)

        m_treeConnectivity.LoadDataAsync(detailRecordGuid)
    End Sub

    ''' <summary>
    ''' Stamps defaults on every row added to the connectivity grid. GuidFieldValue links the row to
    ''' this building, Side is set to the byte value 2, and Quantity is set to the string "1".
    ''' </summary>
    Private Sub m_treeConnectivity_AfterRowAdded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeConnectivity.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.BuildingGUID.ToString, GuidFieldValue)
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Side.ToString, CByte(2))
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.View.Connectivity.Fields.Quantity.ToString, "1")
    End Sub

    Private WithEvents m_treeERL As UniqueGridTreeController

    Private Sub LoadDetails_ERL(ByVal detailRecordGuid As Guid)
        'Ensure previous tree controller has been disposed
        Utilities.ObjectHelper.DisposeExistingObject(m_treeERL)
        m_treeERL = Nothing

        ' Uses the emergency response location action set with its own keys. Nothing is overridden
        ' here, unlike connectivity.
        m_treeERL = New GridTreeController.UniqueGridTreeController(grdERL.UltraGrid, New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.BuildingEmergencyResponseLocation, "Emergency Response Location"))

        srchERL.BannerImage = My.Resources.Images.Sync_911Interface_24
        srchERL.BannerLabelText = "Emergency Response Location"
        ' Binds the search banner to the new controller before loading starts. Every loader in
        ' this form follows the same order.
        srchERL.InitControl(m_treeERL, Nothing)
        m_treeERL.LoadDataAsync(detailRecordGuid)
    End Sub

    ''' <summary>
    ''' New ERL rows only receive the building link. All other fields are left for the user.
    ''' </summary>
    Private Sub m_treeERL_AfterRowAdded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeERL.AfterRowAdded
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.BuildingEmergencyResponseLocation.Fields.BuildingGUID.ToString, GuidFieldValue)
    End Sub

    Private WithEvents m_treeFrame As UniqueGridTreeController
    ''' <summary>
    ''' Holds the second-level band so that RefreshRelatedData can re-run that band's search later.
    ''' </summary>
    Dim m_bandFrameUsage As ControlUtilities.GridTreeController.ZenleMexBand

    Private Sub LoadDetails_Frame(ByVal detailRecordGuid As Guid)
        'Ensure previous tree controller has been disposed
        Utilities.ObjectHelper.DisposeExistingObject(m_treeFrame)
        m_treeFrame = Nothing

        '****************************************************************************************************
        m_treeFrame = New GridTreeController.UniqueGridTreeController(grdFrame.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("TerminalFrame.LIST.ByBuilding", Nothing, "TerminalFrame.INSERT", "TerminalFrame.UPDATE", "TerminalFrame.DELETE", Nothing))
        m_treeFrame.PrimaryBand.BandCaption = "Frames"
        '****************************************************************************************************
        'Level 2
        Dim bandChild As ZenleMexBand = m_treeFrame.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("TerminalBlock.LIST", Nothing, "TerminalBlock.INSERT", "TerminalBlock.UPDATE", "TerminalBlock.DELETE", Nothing), False)
        bandChild.BandCaption = "Frame Row, Block, Pin / Frame Usage"
        bandChild.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("GUID"))
        m_bandFrameUsage = bandChild

        ' Used only to resolve the column names for the level-3 search columns below.
        Dim schTerminalFrameUsage As New Common.Schema.View.TerminalFrameUsage
        '************************************************************************
        'Level 3
        bandChild = bandChild.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("TerminalConnectionPath.LIST.ByFrameBlock", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        bandChild.BandCaption = "Connection Paths for Frame, Row, Block, Pin, and Connection Group"
        bandChild.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(schTerminalFrameUsage.Fn(Common.Schema.View.TerminalFrameUsage.Fields.Frame_GUID)))
        bandChild.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(schTerminalFrameUsage.Fn(Common.Schema.View.TerminalFrameUsage.Fields.Block_Number)))
        bandChild.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(schTerminalFrameUsage.Fn(Common.Schema.View.TerminalFrameUsage.Fields.Row_Number)))
        bandChild.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(schTerminalFrameUsage.Fn(Common.Schema.View.TerminalFrameUsage.Fields.Connection_Group_GUID)))
        '****************************************************************************************************

        srchFrame.BannerImage = My.Resources.Images.Frames_24
        srchFrame.BannerLabelText = "Frames"

        ' The controller must be fully built, including all child bands, before the search control
        ' is bound and loading begins.
        srchFrame.InitControl(m_treeFrame, Nothing)
        m_treeFrame.LoadDataAsync(detailRecordGuid)
    End Sub

    ''' <summary>
    ''' Fills in defaults for a new row in any band of the frame tree. First every Boolean column in
    ''' the band's table is set to False directly on the underlying DataRow. Then the row is linked
    ''' to its parent according to which table the band holds.
    ''' </summary>
    Private Sub m_treeFrame_AfterRowAdded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeFrame.AfterRowAdded
        Dim dr As DataRow = e.rowManagerForNewRow.RelatedDataRow
        Dim dc As DataColumn
        For Each dc In e.uniqueBand.PrimaryDataTable.Columns
            'Default boolean columns to false to avoid issues with passing null to model state
            If dc.DataType Is GetType(Boolean) Then
                dr(dc) = False
            End If
        Next

        ' A new frame row gets the building GUID. A new TerminalFrameUsage row gets GuidFieldValue
        ' as TerminalGUID and its parent frame row's GUID as Frame_GUID. Any other table name
        ' leaves the row unlinked, records an exception on its row manager and shows a message.
        Select Case e.uniqueBand.PrimaryDataTable.TableName
            Case "TerminalFrameList"
                Dim strFieldName As String = Common.Schema.View.TerminalFrameList.Fields.BuildingGUID.ToString
                e.rowManagerForNewRow.UpdateFieldIfFound(strFieldName, GuidFieldValue)
            Case "TerminalFrameUsage"
                Dim strTerminalGuid As String = Common.Schema.View.TerminalFrameUsage.Fields.TerminalGUID.ToString
                Dim strFrameGuid As String = Common.Schema.View.TerminalFrameUsage.Fields.Frame_GUID.ToString
                e.rowManagerForNewRow.UpdateFieldIfFound(strTerminalGuid, GuidFieldValue)
                ' Read from the parent row's GUID column, so a usage row is always tied to the
                ' frame it was added under. The conversion from Object to Guid compiles because
                ' Option Strict is Off.
                Dim guidFrame As Guid = e.rowManagerForNewRow.ParentRowManager.RelatedDataRow.Item("GUID")
                e.rowManagerForNewRow.UpdateFieldIfFound(strFrameGuid, guidFrame)
            Case Else
                ' The exception is stored on the row manager instead of being thrown, and the same
                ' text is shown to the user.
                e.rowManagerForNewRow.LoadDataException = New Exception("Template for adding new row not found")
                DisplayMessage.ShowMessage(e.rowManagerForNewRow.LoadDataException.Message, MsgBoxStyle.Exclamation, "Error adding new row")
        End Select
    End Sub

    ''' <summary>
    ''' Reacts only in the band whose table name equals the TerminalAppearanceList view name, and
    ''' only on a data row rather than a header area. It opens the connection path details form for
    ''' that row's path and connection GUIDs, and passes the band manager's CloseCallback to that
    ''' form.
    ''' </summary>
    Private Sub m_treeFrame_DoubleClickRow(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeFrame.DoubleClickRow
        Dim schTerminalAppearance As New Common.Schema.View.TerminalAppearanceList
        If e.RelatedBand.PrimaryDataTable.TableName <> schTerminalAppearance.ViewName Then Exit Sub
        If e.UltraGridArgs.RowArea <> UltraWinGrid.RowArea.Rows Then Exit Sub
        Dim guidConnectionPath As Guid = e.UltraGridArgs.Row.Cells(schTerminalAppearance.Fn(Common.Schema.View.TerminalAppearanceList.Fields.ConnectionPathGUID)).Value
        Dim guidConnection As Guid = e.UltraGridArgs.Row.Cells(schTerminalAppearance.Fn(Common.Schema.View.TerminalAppearanceList.Fields.ConnectionGUID)).Value
        ' The close callback belongs to the clicked band's manager, not to this form.
        Dim frmConnectionPathDetails As New Frm_ConnectionPathDetailsMain(AddressOf e.RelatedBand.BandManager.CloseCallback, False)
        frmConnectionPathDetails.ShowForm(guidConnectionPath, guidConnection, String.Empty, False)
    End Sub

    ''' <summary>
    ''' Starts the GPS request. The result arrives later in GetLocationComplete, which picks its
    ''' target from whichever control is active when the reading comes back, not when it was
    ''' requested.
    ''' </summary>
    Friend Sub AddGPSLocation()
        GPS.Location.StartGetLocation(AddressOf GetLocationComplete)
    End Sub

    ''' <summary>
    ''' Writes Latitude, Longitude and Elevation to one target chosen by ActiveControl. That target
    ''' is the active terminal-tree row when GridControl1 is active, the active connectivity row
    ''' when grdConnectivity is active, and otherwise the building fields in amcDetails. An unknown
    ''' location or a missing active row produces a message instead of an update. Any exception is
    ''' shown in an error form rather than passed back to the GPS caller.
    ''' </summary>
    Private Sub GetLocationComplete(ByVal sender As Object, ByVal e As GPS.UpdateLocationEventArgs)
        Try
            'Exit if form disposed
            If IsDisposed Then Exit Sub

            'Update GPS fields if the location was successfully retrieved
            Dim gpsLocation As GPS.Location = e.CurrentLocation
            ' IsUnknown is tested first, so no field is touched when the receiver gave no
            ' position.
            If gpsLocation.IsUnknown Then
                DisplayMessage.Show("This action requires a compatible GPS receiver.  GPS position is not available from this system.")
            Else
                If Me.ActiveControl Is GridControl1 Then
                    'Handle updating terminal
                    Dim urmTerminal As GridTreeController.UniqueRowManager = m_treeTerminal.ActiveRowManager
                    If urmTerminal Is Nothing Then
                        DisplayMessage.Show("Please select the terminal to update, or select the building to update the building location.")
                    Else
                        urmTerminal.UpdateFieldIfFound("Latitude", gpsLocation.Latitude)
                        urmTerminal.UpdateFieldIfFound("Longitude", gpsLocation.Longitude)
                        urmTerminal.UpdateFieldIfFound("Elevation", gpsLocation.Elevation)

                        ' Redraws the grid row so the new coordinates show immediately.
                        urmTerminal?.RelatedGridRow?.Refresh()
                    End If
                ElseIf Me.ActiveControl Is grdConnectivity Then
                    'Handle updating connectivity
                    Dim urmConnectivity As GridTreeController.UniqueRowManager = m_treeConnectivity.ActiveRowManager
                    If urmConnectivity Is Nothing Then
                        DisplayMessage.Show("Please select the connectivity to update, or select the building to update the building location.")
                    Else
                        urmConnectivity.UpdateFieldIfFound("Latitude", gpsLocation.Latitude)
                        urmConnectivity.UpdateFieldIfFound("Longitude", gpsLocation.Longitude)
                        urmConnectivity.UpdateFieldIfFound("Elevation", gpsLocation.Elevation)

                        urmConnectivity?.RelatedGridRow?.Refresh()
                    End If
                Else
                    'Default to handle updating the building
                    amcDetails.CurrentFieldValue("Latitude", True, False, False) = gpsLocation.Latitude
                    amcDetails.CurrentFieldValue("Longitude", True, False, False) = gpsLocation.Longitude
                    amcDetails.CurrentFieldValue("Elevation", True, False, False) = gpsLocation.Elevation
                End If
            End If
        Catch ex As System.Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub


#Region " Terminal "

    ''' <summary>
    ''' The terminal number (not the GUID) to initially activate in the grid.
    ''' </summary>
    Dim m_terminalName As String

    ''' <summary>
    ''' The terminal tree holds terminals, their connections, connection path ranges and connection
    ''' paths. Saving, export, the merge menu, GetSelectedTerminal, the GPS update and
    ''' TreeController all work through this field.
    ''' </summary>
    Private WithEvents m_treeTerminal As ControlUtilities.GridTreeController.UniqueGridTreeController
    ''' <summary>
    ''' Kept so RefreshRelatedData can re-run the search on the path range band.
    ''' </summary>
    Private m_bandPathRange As ControlUtilities.GridTreeController.ZenleMexBand

    Private Sub LoadDetails_Terminal(ByVal detailRecordGuid As Guid)
        'Ensure previous tree controller has been disposed
        Utilities.ObjectHelper.DisposeExistingObject(m_treeTerminal)
        m_treeTerminal = Nothing

        ' Unlike the other trees, each band here gets its own band manager class carrying its
        ' action set and new-row defaults. The root manager receives the building GUID so it can
        ' stamp new terminals.
        m_treeTerminal = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.GridControl1.UltraGrid, New TerminalBandManager(detailRecordGuid))
        m_treeTerminal.PrimaryBand.BandCaption = "Terminals"
        ' Header clicks sort on several columns at once, and load-on-demand is switched off for
        ' this tree only.
        m_treeTerminal.GridHeaderClickAction = UltraWinGrid.HeaderClickAction.SortMulti
        m_treeTerminal.UseLoadOnDemand = False

        Dim bandChild As ZenleMexBand
        ' Receives this form so the connection band can read the building's site GUID and follow
        ' later changes to it.
        bandChild = m_treeTerminal.PrimaryBand.AddChildBand(New TerminalConnectionBandManager(Me))
        bandChild.BandCaption = "Connections"

        'Level 2
        bandChild = bandChild.AddChildBand(New TerminalPathRangeBandManager)
        bandChild.BandCaption = "Connection Path Ranges"
        m_bandPathRange = bandChild

        'Level 3
        bandChild = bandChild.AddChildBand(New TerminalPathBandManager)
        bandChild.BandCaption = "Connection Paths"

        Me.GridSearchControl1.BannerImage = My.Resources.Images.Building_24
        Me.GridSearchControl1.BannerLabelText = "Terminals"
        Me.GridSearchControl1.InitControl(m_treeTerminal, Nothing)

        m_treeTerminal.LoadDataAsync(detailRecordGuid)
    End Sub

    ''' <summary>
    ''' Does nothing when no terminal number was requested. Otherwise it activates the first row in
    ''' the grid's Rows collection whose TerminalNumber text equals m_terminalName, then refreshes
    ''' the grid. The comparison is between strings, so a requested "12" matches a row showing 12
    ''' but not one showing 012.
    ''' </summary>
    Private Sub m_treeTerminal_AfterDataLoaded(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeTerminal.AfterDataLoaded
        If String.IsNullOrEmpty(m_terminalName) Then Exit Sub

        'Activate the terminal requested when the form was opened
        Dim rowTerminal As UltraWinGrid.UltraGridRow
        For Each rowTerminal In GridControl1.UltraGrid.Rows
            If CStr(rowTerminal.Cells(Common.Schema.Terminal.Fields.TerminalNumber.ToString).Value) = m_terminalName Then
                rowTerminal.Activate()
                Exit For
            End If
        Next
        GridControl1.Refresh()
    End Sub

    ''' <summary>
    ''' Band manager for the root terminal band. It combines fixed Terminal action keys with a row
    ''' factory that writes the building GUID into new terminals.
    ''' </summary>
    Private Class TerminalBandManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager

        Public Sub New(ByVal p_buildingGuid As Guid)
            ' MyActionSet is Shared because it is evaluated as an argument to MyBase.New, before
            ' the instance exists.
            MyBase.New(MyActionSet, New TerminalRowFactory(p_buildingGuid))
        End Sub

        Private Shared Function MyActionSet() As ControlUtilities.Generic.UniqueActionSet
            Return New ControlUtilities.Generic.UniqueActionSet("Terminal.LIST", Nothing, "Terminal.INSERT", "Terminal.UPDATE", "Terminal.DELETE", Nothing)
        End Function

        Private Class TerminalRowFactory
            Inherits ControlUtilities.GridTreeController.UniqueRowManagerFactory
            ''' <summary>
            ''' Captured when the tree is built. A reload creates a new factory that carries the
            ''' building GUID passed at that time.
            ''' </summary>
            Private m_buildingGuid As Guid

            Public Sub New(ByVal p_buildingGuid As Guid)
                m_buildingGuid = p_buildingGuid
            End Sub

            ''' <summary>
            ''' Lets the base factory build the row manager, then sets Building_GUID on it before
            ''' handing it back. Every terminal this factory creates therefore belongs to the
            ''' building the tree was loaded for.
            ''' </summary>
            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                Dim urv As ControlUtilities.GridTreeController.UniqueRowManager = MyBase.CreateRowManagerForNewRow(newRow)
                Dim schTerminal As New Common.Schema.Terminal
                urv.UpdateFieldIfFound(schTerminal.Fn(Common.Schema.Terminal.Fields.Building_GUID, False), m_buildingGuid)

                Return urv
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Band manager for terminal connections. Its query is filtered by the parent terminal's GUID
    ''' and by the building's site GUID. It also listens to the building detail control, so that
    ''' when the site cell changes it replaces the site filter and asks for the Building_GUID
    ''' dropdown to refresh.
    ''' </summary>
    Private Class TerminalConnectionBandManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager
        Private m_relatedForm As FrmGenericEditDetails
        Private WithEvents m_relatedAMC As AddModifyDisplayControl
        ''' <summary>
        ''' The last site GUID applied to the filter, used to skip work when the site cell is
        ''' rewritten with the same value.
        ''' </summary>
        Private m_SiteGuidSelected As Guid

        Public Sub New(ByVal relatedForm As FrmGenericEditDetails)
            MyBase.New(MyActionSet, New TerminalConnectionRowFactory)
            m_relatedForm = relatedForm
            m_relatedAMC = m_relatedForm.amcDetails

            ' GUID is taken from the parent row. Site_GUID is a fixed value read from the building
            ' when this band is built, and after that it changes only in
            ' m_relatedAMC_GridAfterCellUpdate.
            Me.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("GUID"))
            m_SiteGuidSelected = GetSiteGuidFromRelatedForm()
            Me.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("Site_GUID", m_SiteGuidSelected, DbType.Guid, False))
        End Sub

        ''' <summary>
        ''' Returns the column name of the site GUID in the building record. A name stored in the
        ''' form's model state under SiteTree_RelatedSiteGuidField takes precedence; otherwise the
        ''' Building schema's SiteGUID field is used.
        ''' </summary>
        Private Function FnSiteGuidInBuilding() As String
            If m_relatedForm.ValueExistsInModelState("SiteTree_RelatedSiteGuidField") Then
                Return m_relatedForm.ValueInModelState("SiteTree_RelatedSiteGuidField").ToString
            End If
            Return Common.Schema.Building.Fields.SiteGUID.ToString
        End Function
        Private Function GetSiteGuidFromRelatedForm() As Guid
            ' Reads the building's current value in that column and converts it to a Guid.
            Return Utilities.GuidHelper.ObjectToGuid(m_relatedAMC.CurrentFieldValue(FnSiteGuidInBuilding, True, False, False))
        End Function

        Private Shared Function MyActionSet() As ControlUtilities.Generic.UniqueActionSet
            Return New ControlUtilities.Generic.UniqueActionSet("TerminalConnection.LIST", Nothing, "TerminalConnection.INSERT", "TerminalConnection.UPDATE", "TerminalConnection.DELETE", Nothing)
        End Function

        ''' <summary>
        ''' Runs on every cell update in the building control, but acts only when the site column
        ''' changes to a GUID different from m_SiteGuidSelected. The old Site_GUID item is removed
        ''' before the new one is added, so the list never holds two of them. For example, a change
        ''' from site A to site B stores B, puts B in the filter and refreshes the Building_GUID
        ''' dropdown. Writing B again afterwards does nothing.
        ''' </summary>
        Private Sub m_relatedAMC_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_relatedAMC.GridAfterCellUpdate
            If e.Cell.Column.Key = FnSiteGuidInBuilding() Then
                Dim guidNewSiteGuid As Guid = Utilities.GuidHelper.ObjectToGuid(e.Cell.Value)
                If guidNewSiteGuid <> m_SiteGuidSelected Then
                    m_SiteGuidSelected = guidNewSiteGuid

                    Me.RemoveParentRowSearchColumnByKey("Site_GUID")
                    Me.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("Site_GUID", m_SiteGuidSelected, DbType.Guid, False))

                    RaiseDropdownNeedsRefresh(Common.Schema.TerminalConnection.Fields.Building_GUID.ToString)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Row factory for the connection band. It also makes RowManagerForConnection the row
        ''' manager type, which carries the editing rule for Building_GUID.
        ''' </summary>
        Private Class TerminalConnectionRowFactory
            Inherits ControlUtilities.GridTreeController.UniqueRowManagerFactory

            ''' <summary>
            ''' Copies keys from the parent terminal row. Building_GUID is copied only when the
            ''' parent has that column, and the parent's GUID is always written as the connection's
            ''' TerminalGUID.
            ''' </summary>
            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                Dim urv As ControlUtilities.GridTreeController.UniqueRowManager = MyBase.CreateRowManagerForNewRow(newRow)
                Dim schTerminal As New Common.Schema.Terminal
                Dim schTerminalConnection As New Common.Schema.View.TerminalConnectionList
                Dim strParentFieldName As String = schTerminal.Fn(Common.Schema.Terminal.Fields.Building_GUID, False)
                Dim objParentValue As Object
                If urv.ParentRowManager.ColumnExists(strParentFieldName) Then
                    objParentValue = urv.ParentRowManager(strParentFieldName)
                    urv.UpdateFieldIfFound(schTerminalConnection.Fn(Common.Schema.View.TerminalConnectionList.Fields.BuildingGUID), objParentValue)
                End If
                objParentValue = urv.ParentRowManager("GUID")
                urv.UpdateFieldIfFound(schTerminalConnection.Fn(Common.Schema.View.TerminalConnectionList.Fields.TerminalGUID), objParentValue)

                Return urv
            End Function
            ''' <summary>
            ''' Overridden so that the row managers this factory builds are RowManagerForConnection
            ''' instances.
            ''' </summary>
            Protected Overrides Function CreateRowManagerObject(ByVal relatedUltraDataRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                Return New RowManagerForConnection(Me.RelatedBand, relatedUltraDataRow)
            End Function
        End Class

        Private Class RowManagerForConnection
            Inherits ControlUtilities.GridTreeController.UniqueRowManager

            Public Sub New(ByVal p_relatedBand As ControlUtilities.GridTreeController.ZenleMexBand, ByVal p_relatedUltraDataRow As Infragistics.Win.UltraWinDataSource.UltraDataRow)
                MyBase.New(p_relatedBand, p_relatedUltraDataRow)
            End Sub

            ''' <summary>
            ''' After the base handling runs, Building_GUID is editable only on rows whose DataRow
            ''' is Detached or Added, meaning not yet saved. On existing rows the cell can be
            ''' activated but not edited. Other columns keep whatever activation the base handling
            ''' set.
            ''' </summary>
            Friend Overrides Sub BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs)
                MyBase.BeforeCellActivate(sender, e)

                'Allow / disallow certain fields to be edited based on whether the current row is a new row
                If e.Cell.Column.Key = Common.Schema.TerminalConnection.Fields.Building_GUID.ToString Then
                    If Me.RelatedDataRow.RowState = DataRowState.Detached OrElse Me.RelatedDataRow.RowState = DataRowState.Added Then
                        e.Cell.Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                    Else
                        e.Cell.Activation = Infragistics.Win.UltraWinGrid.Activation.ActivateOnly
                    End If
                End If
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' List-only summary band. Its search columns pair the parent connection row's TerminalGUID and
    ''' GUID with the names GUID and ConnectionGUID.
    ''' </summary>
    Private Class TerminalPathRangeBandManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager
        Public Sub New()
            MyBase.New(New ControlUtilities.Generic.UniqueActionSet("TerminalConnectionPath.LIST.ByTerminal.Summary", Nothing, Nothing, Nothing, Nothing, Nothing), New ControlUtilities.GridTreeController.UniqueRowManagerFactory)
            Dim mySchema As New Common.Schema.View.TerminalConnectionList
            Me.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(mySchema.Fn(Common.Schema.View.TerminalConnectionList.Fields.TerminalGUID), "GUID"))
            Me.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(mySchema.Fn(Common.Schema.View.TerminalConnectionList.Fields.GUID), "ConnectionGUID"))
        End Sub
    End Class

    ''' <summary>
    ''' List-only band of individual connection paths. Besides the terminal and connection keys, it
    ''' takes Start_Path and End_Path from the parent range row, so it lists only the paths inside
    ''' that range.
    ''' </summary>
    Private Class TerminalPathBandManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager
        Private m_schTerminalPath As New Common.Schema.View.TerminalAppearanceList
        Public Sub New()
            MyBase.New(New ControlUtilities.Generic.UniqueActionSet("TerminalConnectionPath.LIST.ByTerminal", Nothing, Nothing, Nothing, Nothing, Nothing), New ControlUtilities.GridTreeController.UniqueRowManagerFactory)
            Dim mySchema As New Common.Schema.View.TerminalConnectionList
            Me.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(mySchema.Fn(Common.Schema.View.TerminalConnectionList.Fields.TerminalGUID), "GUID"))
            Me.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem(mySchema.Fn(Common.Schema.View.TerminalConnectionList.Fields.GUID), "ConnectionGUID"))
            Me.ParentRowSearchColumns.Add(New UniqueModelStateItem("Start_Path"))
            Me.ParentRowSearchColumns.Add(New UniqueModelStateItem("End_Path"))
        End Sub

        ''' <summary>
        ''' Double-clicking a data row, not a header area, opens the connection path details form
        ''' for that row's path and connection. This band manager's CloseCallback is passed as the
        ''' close callback.
        ''' </summary>
        Friend Overrides Sub DoubleClickRow(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DoubleClickRowEventArgs)
            If e.UltraGridArgs.RowArea <> UltraWinGrid.RowArea.Rows Then Exit Sub
            Dim guidConnectionPath As Guid = e.UltraGridArgs.Row.Cells(Me.RelatedSchema.Fn(Common.Schema.View.TerminalAppearanceList.Fields.ConnectionPathGUID)).Value
            Dim guidConnection As Guid = e.UltraGridArgs.Row.Cells(Me.RelatedSchema.Fn(Common.Schema.View.TerminalAppearanceList.Fields.ConnectionGUID)).Value
            Dim frmConnectionPathDetails As New Frm_ConnectionPathDetailsMain(AddressOf Me.CloseCallback, False)
            frmConnectionPathDetails.ShowForm(guidConnectionPath, guidConnection, String.Empty, False)
        End Sub

        Private ReadOnly Property RelatedSchema() As Common.Schema.View.TerminalAppearanceList
            Get
                Return m_schTerminalPath
            End Get
        End Property

    End Class

#End Region

#Region " Delete / Merge "
    ''' <summary>
    ''' True as soon as the building or any of the four trees reports unsaved changes. The checks
    ''' run in a fixed order.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then Return True
            If m_treeTerminal.HasChanges Then Return True
            If m_treeFrame.HasChanges Then Return True
            If m_treeERL.HasChanges Then Return True
            If m_treeConnectivity.HasChanges Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Saves the trees one at a time and returns False at the first failure, which leaves every
    ''' later tree unsaved. The terminal tree is saved without first checking HasChanges, unlike the
    ''' other three.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        'Handle saving all pending saves in the terminal / connection tree
        If Not m_treeTerminal.SaveData Then Return False

        'Handle saving changes in the Frame Usage tree
        If m_treeFrame.HasChanges AndAlso Not m_treeFrame.SaveData Then
            Return False
        End If

        'Handle saving changes in the ERL tree
        If m_treeERL.HasChanges AndAlso Not m_treeERL.SaveData Then
            Return False
        End If

        If m_treeConnectivity.HasChanges AndAlso Not m_treeConnectivity.SaveData Then
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' With zero rows in the terminal grid, the user is asked whether to add terminals now. Yes
    ''' returns False so the save does not go ahead; No lets it continue. For example, a building
    ''' with no terminals where the user clicks Yes yields False.
    ''' </summary>
    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean
        Dim boolAllow As Boolean = True

        If m_treeTerminal.m_ultraGridControl.Rows.Count = 0 Then
            If DisplayMessage.ShowMessage("You have not specified any terminals in this building. Do you want to add any now?", MsgBoxStyle.YesNo, "No Terminals") = MsgBoxResult.Yes Then
                boolAllow = False
            End If
        End If

        Return boolAllow
    End Function

    ''' <summary>
    ''' Re-runs the searches on the path range band and the frame usage band with their current
    ''' search text. Each tree is refreshed only when its data has been initialised.
    ''' </summary>
    Public Sub RefreshRelatedData()
        'Handle refreshing related data such as MDF, IDF, frames, 
        If m_treeTerminal.IsDataInitialized Then
            m_treeTerminal.Search(m_bandPathRange, m_bandPathRange.SearchText, True, False)
        End If

        If m_treeFrame.IsDataInitialized Then
            m_treeFrame.Search(m_bandFrameUsage, m_bandFrameUsage.SearchText, True, False)
        End If
    End Sub

    ''' <summary>
    ''' Narrower than the default branch in GetLocationComplete, which writes to the building
    ''' whenever neither grid is active.
    ''' </summary>
    Public ReadOnly Property BuildingHasFocus() As Boolean
        Get
            Return Me.ActiveControl Is amcDetails
        End Get
    End Property

    ''' <summary>
    ''' Exposes only the terminal tree to other code.
    ''' </summary>
    Public ReadOnly Property TreeController() As UniqueGridTreeController
        Get
            Return m_treeTerminal
        End Get
    End Property

    ''' <summary>
    ''' Appends one export entry per tree after the base form's entries, each labelled with the
    ''' caption given here.
    ''' </summary>
    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As System.Collections.Generic.List(Of Common.ExportBase.ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeTerminal, "Terminal"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeFrame, "Frame"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeERL, "Emergency Response Location"))
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeConnectivity, "Connectivity"))
    End Sub

#Region " Merge "
    ''' <summary>
    ''' Builds the merge submenu for a clicked row in the root terminal band. One child item is
    ''' created for each other non-deleted row in the band's first table. When there is no other
    ''' terminal, nothing is added. The parent item wraps the clicked row and each child wraps a
    ''' candidate, so the click handler can read both GUIDs. For example, with terminals 1, 2 and 3
    ''' and terminal 2 clicked, "Merge with Terminal" holds items 1 and 3.
    ''' </summary>
    Private Sub m_treeController_AfterBuildContextMenu(ByVal sender As Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.BuildContextMenuEventArgs) Handles m_treeTerminal.AfterBuildContextMenu
        If e.RowManagerForClickedRow Is Nothing Then Exit Sub
        If e.RowManagerForClickedRow.RelatedBand IsNot m_treeTerminal.PrimaryBand Then Exit Sub
        Dim dt As DataTable = m_treeTerminal.PrimaryBand.BandDataSet.Tables(0)
        If Not ADOMod.IsDataTableWithRows(dt) Then Exit Sub

        Dim ssm As New List(Of MenuItemTerminalMerge)
        Dim schTerminal As New Common.Schema.Terminal
        Dim intTerminalNumber As Integer = dt.Columns(schTerminal.Fn(Common.Schema.Terminal.Fields.TerminalNumber, False)).Ordinal
        Dim dr As DataRow
        For Each dr In dt.Rows
            If dr.RowState = DataRowState.Deleted Then Continue For
            If dr Is e.RowManagerForClickedRow.RelatedDataRow Then Continue For
            ssm.Add(New MenuItemTerminalMerge(dr, schTerminal))
        Next

        If ssm.Count = 0 Then Exit Sub

        Dim msiMerge As New MenuItemTerminalMerge(e.RowManagerForClickedRow.RelatedDataRow, schTerminal)
        msiMerge.Text = "&Merge with Terminal"
        e.ContextMenu.MenuItems.Add(msiMerge)

        Dim msi As MenuItemTerminalMerge
        For Each msi In ssm
            msiMerge.MenuItems.Add(msi)
            AddHandler msi.Click, New EventHandler(AddressOf ContextMenuMergeTerminal_Click)
        Next
    End Sub

    ''' <summary>
    ''' Merges the terminal picked in the submenu into the one wrapped by its parent item. The
    ''' command is refused for new records. Pending changes must first be saved through the MDI
    ''' parent, and the user must confirm a warning whose default button is Cancel. The merge is
    ''' sent as a Terminal.DELETE.Merge model state through WinController.TransferControl; success
    ''' refreshes the parent form, and failure offers to show the dataset's error details.
    ''' </summary>
    Private Sub ContextMenuMergeTerminal_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If IsNewRecord Then
                DisplayMessage.ShowMessage("This utility is not available for new records", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            Dim msiClickedMerge As MenuItemTerminalMerge = sender
            ' The submenu item's Parent is the item built for the clicked grid row.
            Dim msiClickedTerminal As MenuItemTerminalMerge = msiClickedMerge.Parent
            ' Saving and refreshing go through the MDI parent, so this form must be hosted in a
            ' FrmGenericEditMain.
            Dim frmFormToRefresh As FrmGenericEditMain = Me.MdiParent

            If HasChanges() Then
                If DisplayMessage.ShowMessage("The current record must be saved before proceeding.  Save now?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.No Then
                    Exit Sub
                End If
                If Not frmFormToRefresh.SaveAll(False) Then Exit Sub
            End If

            If DisplayMessage.Show("WARNING!!  There is no undo for this operation.  Merged terminals cannot be unmerged.  This merge utility will move the information from the terminal clicked in the menu with the terminal selected in the grid." & vbNewLine & vbNewLine & "This utility will renumber binding posts as part of the merge process.", "Merge terminal warning", Windows.Forms.MessageBoxButtons.OKCancel, Windows.Forms.MessageBoxIcon.Exclamation, Windows.Forms.MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            Dim mdlst As New ModelState("Terminal.DELETE.Merge")
            'The terminal to keep (the one selected in the grid) is listed as the guid
            mdlst.HashTable("GUID") = msiClickedTerminal.FieldGuid
            'The terminal to remove and transfer all data from (the one clicked in the menu) is listed as the terminal guid
            mdlst.HashTable("TerminalGUID") = msiClickedMerge.FieldGuid

            ' On success the whole parent form is refreshed, because rows of both terminals have
            ' changed on the server.
            If WinController.TransferControl(mdlst, Me, True) = True Then
                frmFormToRefresh.RefreshForm()
                DisplayMessage.ShowMessage("Merge complete.", MsgBoxStyle.Information, Nothing)
            Else
                frmFormToRefresh.ShowDatasetInReadonlyList(mdlst, True, "Would you like to view the error details?", "Error Details")
            End If
        Catch ex As System.Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    ''' <summary>
    ''' Menu item bound to one terminal DataRow. Its text is the terminal number, set in the
    ''' constructor, and FieldGuid reads the row's GUID each time it is accessed.
    ''' </summary>
    Private Class MenuItemTerminalMerge : Inherits MenuItem

        Private m_drTerminal As DataRow
        Private m_schTerminal As Common.Schema.Terminal
        Public Sub New(ByVal drTerminal As DataRow, ByVal schTerminal As Common.Schema.Terminal)
            MyBase.New()
            m_drTerminal = drTerminal
            m_schTerminal = schTerminal

            Me.Text = FieldTerminalName
        End Sub

        Public ReadOnly Property RelatedDataRow() As DataRow
            Get
                Return m_drTerminal
            End Get
        End Property
        Public ReadOnly Property SchemaTerminal() As Common.Schema.Terminal
            Get
                Return m_schTerminal
            End Get
        End Property
        Public ReadOnly Property FieldTerminalName() As String
            Get
                Return m_drTerminal(m_schTerminal.Fn(Common.Schema.Terminal.Fields.TerminalNumber, False)).ToString
            End Get
        End Property
        Public ReadOnly Property FieldGuid() As Guid
            Get
                Return CType(m_drTerminal(m_schTerminal.Fn(Common.Schema.Terminal.Fields.GUID, False)), Guid)
            End Get
        End Property

    End Class

#End Region

#End Region

    ''' <summary>
    ''' Returns early once GridControl1 is disposed, because the check reads its rows. Cancelling
    ''' the activation keeps the site cell from being entered while any terminal row is present.
    ''' </summary>
    Private Sub amcSubFormDerived_GridBeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles amcSubFormDerived.GridBeforeCellActivate
        If GridControl1.IsDisposed Then Exit Sub
        'Only allow changing the building site if there are no terminals in that building
        If e.Cell.Column.Key = Common.Schema.Building.Fields.SiteGUID.ToString Then
            'If there are currently terminals in the grid, then don't allow
            If GridControl1.UltraGrid.Rows.Count > 0 Then
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Walks from the active terminal-tree row up through its parents. It copies the
    ''' TerminalConnectionList row into Connection and the Terminal row into Terminal, and ignores
    ''' rows from any other table. For example, with a connection path active, the path and range
    ''' rows are skipped, then the connection and terminal rows are copied. With no active row, the
    ''' result stays as it was constructed.
    ''' </summary>
    Public Function GetSelectedTerminal() As TerminalSelectionDetail
        Dim tsd As New TerminalSelectionDetail

        'Loop through getting the connection path's connectivity and the connection path's terminals
        Dim rowUnique As ControlUtilities.GridTreeController.UniqueRowManager = m_treeTerminal.ActiveRowManager
        While Not rowUnique Is Nothing
            Select Case rowUnique.RelatedDataRow.Table.TableName
                Case "TerminalConnectionList"
                    Dim transferTo As New CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.View.TerminalConnectionList.DTOBasic)()
                    tsd.Connection = transferTo.TransferFromDataRow(rowUnique.RelatedDataRow)
                Case "Terminal"
                    Dim transferTo As New CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.Terminal.DTOBasic)()
                    tsd.Terminal = transferTo.TransferFromDataRow(rowUnique.RelatedDataRow)
            End Select

            rowUnique = rowUnique.ParentRowManager
        End While


        Return tsd
    End Function

End Class
