' Defines an editable grid of the terminal frames in one building. LoadData builds a tree
' controller with three levels: frames (insert, update and delete), blocks/frame usage under each
' frame, and read-only connection paths under each usage row. It then loads that controller for
' the building's GUID. HasChanges, SaveData, TreeController and export all use the controller
' LoadData created, so LoadData must run first. New rows get False in every Boolean column, plus
' the building and frame GUIDs chosen by table name. Double-clicking a data row in a band backed
' by TerminalAppearanceList opens the connection path details form for that row.
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Schema

Public Class FrmBuildingFrameDetails
    Inherits CAIRSDetailsFormBase
    Implements IStandardDataForm

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Set by LoadData and stamped into every new frame or frame-usage row.
    ''' </summary>
    Private m_buildingGuid As Guid

    ReadOnly Property HasChanges As Boolean Implements IStandardDataForm.HasChanges
        Get
            ' m_treeController is Nothing until LoadData has run, so reading this property earlier
            ' fails.
            Return m_treeController.HasChanges
        End Get
    End Property

    Public Function LoadData(ByVal buildingGuid As Guid) As Boolean Implements IStandardDataForm.LoadData
        m_buildingGuid = buildingGuid

        ' Each LoadData call builds a new controller. Because the field is declared WithEvents,
        ' assigning it moves the AfterRowAdded and DoubleClickRow handlers to the new instance.
        m_treeController = New UniqueGridTreeController(gridFrameList.UltraGrid, New UniqueActionSet("TerminalFrame.LIST.ByBuilding", _
                                        Nothing, "TerminalFrame.INSERT", "TerminalFrame.UPDATE", "TerminalFrame.DELETE", Nothing))
        m_treeController.PrimaryBand.BandCaption = "Frames"

        Dim childBand As ZenleMexBand = m_treeController.PrimaryBand.AddChildBand _
             (New UniqueActionSet("TerminalBlock.LIST", _
                                  Nothing, "TerminalBlock.INSERT", "TerminalBlock.UPDATE", "TerminalBlock.DELETE", Nothing), False)
        childBand.BandCaption = "Frame Row, Block, Pin / Frame Usage"
        ' Blocks are fetched by the parent frame row's GUID.
        childBand.ParentRowSearchColumns.Add(New Unique.Utilities.UniqueModelStateItem("GUID"))
        ' Kept so RefreshRelatedTerminalConnectionPathData can search this band again later.
        m_bandFrameUsage = childBand

        ' This instance is used only to resolve TerminalFrameUsage column names through Fn.
        Dim terminalFrameUsage As New Unique.CAIRS.Common.Schema.View.TerminalFrameUsage
        childBand = childBand.AddChildBand _
            (New UniqueActionSet("TerminalConnectionPath.LIST.ByFrameBlock", Nothing, Nothing, Nothing, Nothing, Nothing), False)
        childBand.BandCaption = "Connection Paths for Frame, Row, Block, Pin, and Connection Group"

        ' Connection paths are fetched by four values of the usage row: frame, row number,
        ' connection group and block number.
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(terminalFrameUsage.Fn(Unique.CAIRS.Common.Schema.View.TerminalFrameUsage.Fields.FrameGUID)))
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(terminalFrameUsage.Fn(Unique.CAIRS.Common.Schema.View.TerminalFrameUsage.Fields.Row_Number)))
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(terminalFrameUsage.Fn(Unique.CAIRS.Common.Schema.View.TerminalFrameUsage.Fields.Connection_Group_GUID)))
        childBand.ParentRowSearchColumns.Add _
            (New Unique.Utilities.UniqueModelStateItem(terminalFrameUsage.Fn(Unique.CAIRS.Common.Schema.View.TerminalFrameUsage.Fields.Block_Number)))

        Me.GridSearchControl1.BannerImage = My.Resources.Images.Connections_24
        Me.GridSearchControl1.BannerLabelText = "Frames"
        ' The search control is bound to the new controller before the data is loaded.
        Me.GridSearchControl1.InitControl(m_treeController, False)


        Return m_treeController.LoadData(m_buildingGuid)
    End Function
    Private WithEvents m_treeController As UniqueGridTreeController
    Private m_bandFrameUsage As ZenleMexBand
    Public Sub RefreshRelatedTerminalConnectionPathData()
        ' Searches the usage band again with its current search text, so its path rows are fetched
        ' afresh.
        m_treeController.Search(m_bandFrameUsage, m_bandFrameUsage.SearchText, True, False)
    End Sub

    Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
        Return m_treeController.SaveData()
    End Function

    Public ReadOnly Property TreeController() As UniqueGridTreeController
        Get
            Return Me.m_treeController
        End Get
    End Property

    ''' <summary>
    ''' Fills defaults into a row the user has just added, in whichever band it was added.
    ''' </summary>
    Private Sub m_treeController_AfterRowAdded(ByVal sender As Object, ByVal e As UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
        ' Put a Blank in the new row
        Dim blankRow As DataRow = e.rowManagerForNewRow.RelatedDataRow
        ' Every Boolean column starts as False, so a new row does not carry DBNull in those
        ' columns.
        For Each col As DataColumn In e.uniqueBand.PrimaryDataTable.Columns
            If (col.DataType Is GetType(Boolean)) Then
                blankRow.Item(col) = False
            End If
        Next

        ' Branches on the data table's name, which differs from the action set names. For example,
        ' the "TerminalFrame.LIST.ByBuilding" band's table is "TerminalFrameList".
        Select Case e.uniqueBand.PrimaryDataTable.TableName
            Case "TerminalFrameList"
                Dim fieldName As String = Unique.CAIRS.Common.Schema.View.TerminalFrameList.Fields.BuildingGUID.ToString
                Dim buildGuid As Guid = m_buildingGuid
                e.rowManagerForNewRow.UpdateFieldIfFound(fieldName, buildGuid)
            Case "TerminalFrameUsage"
                Dim fieldName As String = Unique.CAIRS.Common.Schema.View.TerminalFrameUsage.Fields.BuildingGUID.ToString
                Dim frameFieldName As String = Unique.CAIRS.Common.Schema.View.TerminalFrameUsage.Fields.FrameGUID.ToString
                e.rowManagerForNewRow.UpdateFieldIfFound(fieldName, m_buildingGuid)
                ' A usage row added under a frame takes that frame's GUID. The CType fails if the
                ' parent's GUID cell holds DBNull.
                Dim FrameGuid = CType(e.rowManagerForNewRow.ParentRowManager.RelatedDataRow("GUID"), Guid)
                e.rowManagerForNewRow.UpdateFieldIfFound(frameFieldName, FrameGuid)
            ' Any other table, including the read-only connection path band, gets an exception
            ' recorded on the row manager and a warning shown to the user.
            Case Else
                e.rowManagerForNewRow.LoadDataException = New Exception("Template for adding new row not found")
                DisplayMessage.ShowMessage(e.rowManagerForNewRow.LoadDataException.Message, MsgBoxStyle.OkOnly Or MsgBoxStyle.Exclamation, "Error adding new row")
        End Select
    End Sub

    Private Sub m_treeController_DoubleClickRow(ByVal sender As Object, ByVal e As UniqueGridTreeController.DoubleClickRowEventArgs) Handles m_treeController.DoubleClickRow
        Dim v As New Unique.CAIRS.Common.Schema.View.TerminalAppearanceList
        ' Only bands whose table is the TerminalAppearanceList view react to a double-click.
        ' Header and other non-data-row clicks are ignored.
        If (e.RelatedBand.PrimaryDataTable.TableName <> v.ViewName) Then Return
        If e.UltraGridArgs.RowArea <> Infragistics.Win.UltraWinGrid.RowArea.DataRow Then
            Exit Sub
        End If

        ' Both cells must hold Guid values; DBNull would make either CType throw.
        Dim connGuid As Guid = CType(e.UltraGridArgs.Row.Cells(v.Fn(Unique.CAIRS.Common.Schema.View.TerminalAppearanceList.Fields.ConnectionPathGUID)).Value, Guid)
        Dim terminalGuid As Guid = CType(e.UltraGridArgs.Row.Cells(v.Fn(Unique.CAIRS.Common.Schema.View.TerminalAppearanceList.Fields.TerminalGUID)).Value, Guid)


        ' The band manager's CloseCallback is handed to the details form, so the band manager is
        ' told when that form closes.
        Dim frm As New Frm_ConnectionPathDetailsMain(AddressOf e.RelatedBand.BandManager.CloseCallback, False)
        frm.ShowForm(connGuid, terminalGuid, String.Empty, False)
    End Sub

    Protected Overrides Sub GetExportObjects_AddObjects(ByVal lstExport As List(Of Unique.CAIRS.Common.ExportBase.ExportableBaseObject))
        ' Keeps the base class's export objects and adds the whole tree grid with the form's
        ' export caption.
        MyBase.GetExportObjects_AddObjects(lstExport)
        lstExport.Add(New CAIRS.ControlUtilities.Export.ExportableObject(m_treeController, Me.ExportCaption))
    End Sub
End Class
