' Shows one connection path record with its assignment list and a tree of terminal appearances,
' and keeps the main form's launch ribbon aimed at one assignment. Loading binds the assignment
' grid to a DataSet held in model state, aims the ribbon from the first assignment row, then
' builds a grid tree controller that loads appearances for the same record GUID before the base
' loader runs. Selecting a row aims the ribbon again, and double-clicking a row opens the matching
' record through the main form. All three paths test the SetGUID, CircuitGuid, CiscoGUID and
' As5300Guid columns in that order, and the first usable GUID wins.
Option Strict On

Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win
Imports Microsoft.SqlServer.MessageBox
Imports Unique.Cairs.APIBase
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Public Class FrmConnectionPathDetails
  Inherits FrmGenericEditDetails

  ''' <summary>
  ''' Main form that owns the launch ribbon and the Launch methods; every assignment decision made
  ''' here is passed to it.
  ''' </summary>
  Private m_frmMain As Frm_ConnectionPathDetailsMain
  ''' <summary>
  ''' Replaced with a new controller on each load, so it always belongs to the most recently loaded
  ''' record.
  ''' </summary>
  Private m_treeController As UniqueGridTreeController
  Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate, ByVal frmMain As Frm_ConnectionPathDetailsMain)
    ' The base form gets the action names for insert-begin, insert, select and update, along with
    ' the delete delegate supplied by the caller.
    MyBase.New("ConnectionPath.INSERT.BEGIN", _
                "ConnectionPath.INSERT", _
                "ConnectionPath.SELECT", _
                "ConnectionPath.UPDATE", _
                deleteFunction, _
                False)
    InitializeComponent()
    m_frmMain = frmMain
    ' Runs after InitializeComponent, so the inherited amcDetails field gets the control the
    ' designer has just created.
    amcDetails = amcSubFormDerived
  End Sub

  Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
    ' Relies on the base load having stored a DataSet under the "DataSet" key; if nothing is
    ' stored there, the Tables access below throws.
    Dim dsHash As System.Data.DataSet = DirectCast(m_modelState.HashTable("DataSet"), System.Data.DataSet)
    Dim connectionGroupGuid As System.Guid = DirectCast(dsHash.Tables("ConnectionPath").Rows(0)(ConnectionPath.Fields.ConnectionGroupGUID.ToString), _
                                                   Global.System.Guid)
    ' Default ribbon state: no assignment to launch, and the path's connection group as the record
    ' the Connection button opens. It stays when the assignment table is missing, has no rows, or
    ' its first row has no non-null GUID. This needs the ConnectionPath table to have a row 0, or
    ' the DirectCast throws.
    m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.Circuit, System.Guid.Empty, connectionGroupGuid)
    Dim assignmentData As New AssignmentListData
    ' The assignment table is optional in the loaded DataSet, and its absence is treated as
    ' "nothing loaded" rather than as an error.
    If dsHash.Tables.Contains(assignmentData.TableOrViewName) Then
      Dim assignmentTable As System.Data.DataTable = dsHash.Tables(assignmentData.TableOrViewName)
      ' Clears the grid before binding, then binds it to the assignment table by its index in the
      ' shared DataSet.
      grdAssignmentList.ClearGridContents(String.Empty, True)
      grdAssignmentList.InitControl(dsHash, False, dsHash.Tables.IndexOf(assignmentData.TableOrViewName), True)
      ' Only row 0 decides the ribbon target, however many assignments are listed.
      If assignmentTable.Rows.Count > 0 Then
        Dim telGuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.SetGUID, False)
        Dim circuitGuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.CircuitGuid, False)
        Dim buildingCoreDeviceGuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.CiscoGUID, False)
        Dim as5300GuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.As5300Guid, False)
        Dim dr As System.Data.DataRow = assignmentTable.Rows(0)
        ' Priority order, with IsNull as the test: a row whose SetGUID and CircuitGuid are both
        ' non-null aims the ribbon at the set device. Each branch passes Guid.Empty as the third
        ' argument, which replaces the default connection group GUID.
        If (Not dr.IsNull(telGuidColumn)) Then
          Dim telDeviceGuid As System.Guid = DirectCast(dr(telGuidColumn), System.Guid)
          m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.Set_Device, telDeviceGuid, System.Guid.Empty)
        ElseIf (Not dr.IsNull(circuitGuidColumn)) Then
          Dim circuitGuid As System.Guid = DirectCast(dr(circuitGuidColumn), System.Guid)
          m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.Circuit, circuitGuid, System.Guid.Empty)
        ElseIf (Not dr.IsNull(buildingCoreDeviceGuidColumn)) Then
          Dim coreDeviceGuid As System.Guid = DirectCast(dr(buildingCoreDeviceGuidColumn), Global.System.Guid)
          m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.Cisco_Device, coreDeviceGuid, System.Guid.Empty)
        ElseIf (Not dr.IsNull(as5300GuidColumn)) Then
          Dim as5300Guid As System.Guid = DirectCast(dr(as5300GuidColumn), Global.System.Guid)
          m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.AS5300_Device, as5300Guid, System.Guid.Empty)
        End If
      End If
    Else
      ' The grid shows placeholder text, and the ribbon keeps the default set above.
      grdAssignmentList.ClearGridContents("(no data loaded)", True)
    End If
    ' Appearances are listed by the "TerminalConnectionPath.LIST.ByPath" action and keyed by the
    ' same detail record GUID.
    m_treeController = New UniqueGridTreeController(grdPathAppearances.UltraGrid, New UniqueActionSet("TerminalConnectionPath.LIST.ByPath", Nothing, Nothing, Nothing, Nothing, Nothing))
    m_treeController.PrimaryBand.BandCaption = "Terminal Appearances"
    GridSearchControl1.BannerImage = My.Resources.Images.Connections_24
    GridSearchControl1.BannerLabelText = "Terminal Appearances"
    GridSearchControl1.InitControl(m_treeController, False)

    ' The base loader runs only when the appearance tree loads; otherwise False is returned and
    ' the base step is skipped.
    If m_treeController.LoadData(detailRecordGuid) Then
      Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    Else
      Return False
    End If
  End Function

  Private Sub grdAssignmentList_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdAssignmentList.AfterSelectChange

    ' When the grid has no active row, falls back to the row of the active cell; if neither
    ' exists, the ribbon is left as it was.
    Dim row As UltraGridRow = grdAssignmentList.uGrid.ActiveRow
    If row Is Nothing Then
      Dim cell As UltraGridCell = grdAssignmentList.uGrid.ActiveCell
      If Not (cell Is Nothing) Then
        row = cell.Row
      End If
    End If
    If row Is Nothing Then Return
    ' Resets the ribbon to Circuit with both GUIDs empty before testing the columns. A row without
    ' a usable GUID therefore leaves no earlier target behind, and the connection group GUID set
    ' during load is cleared as well.
    m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.Circuit, System.Guid.Empty, System.Guid.Empty)
    Dim assignmentData As New AssignmentListData
    Dim telDeviceColumn As String = assignmentData.Fn(AssignmentListData.Fields.SetGUID, False)
    Dim circuitColumn As String = assignmentData.Fn(AssignmentListData.Fields.CircuitGuid, False)
    Dim buildingCoreDeviceGuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.CiscoGUID, False)
    Dim as5300GuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.As5300Guid, False)

    ' Unlike the load path, each column is first checked for existence and its value converted
    ' with ObjectToGuid, and a Guid.Empty result counts as absent. A row with an empty SetGUID and
    ' a real CircuitGuid therefore falls through to the circuit.
    If row.Cells.Exists(telDeviceColumn) Then
      Dim deviceGuid As Global.System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(telDeviceColumn).Value)
      If deviceGuid <> System.Guid.Empty Then
        m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.Set_Device, deviceGuid, System.Guid.Empty)
        Exit Sub
      End If
    End If

    If row.Cells.Exists(circuitColumn) Then
      Dim circuitGuid As Global.System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(circuitColumn).Value)
      If circuitGuid <> System.Guid.Empty Then
        m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.Circuit, circuitGuid, System.Guid.Empty)
        Exit Sub
      End If
    End If

    If row.Cells.Exists(buildingCoreDeviceGuidColumn) Then
      Dim coreDeviceGuid As Global.System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(buildingCoreDeviceGuidColumn).Value)
      If coreDeviceGuid <> System.Guid.Empty Then
        m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.Cisco_Device, coreDeviceGuid, System.Guid.Empty)
        Exit Sub
      End If
    End If

    ' Last candidate, so no Exit Sub is needed; if it is empty too, the reset target from above
    ' stays in place.
    If row.Cells.Exists(as5300GuidColumn) Then
      Dim as5300Guid As Global.System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(as5300GuidColumn).Value)
      If as5300Guid <> System.Guid.Empty Then
        m_frmMain.SetLaunchRibbonAssignment(AssignmentList.AssignmentType.AS5300_Device, as5300Guid, System.Guid.Empty)
      End If
    End If

  End Sub

  ''' <summary>
  ''' Uses the double-clicked row from the event arguments rather than the active row, and opens the
  ''' record instead of only aiming the ribbon.
  ''' </summary>
  Private Sub grdAssignmentList_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles grdAssignmentList.DoubleClickRow
    Dim assignmentData As New AssignmentListData
    Dim telDeviceGuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.SetGUID, False)
    Dim circuitGuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.CircuitGuid, False)
    Dim buildingCoreDeviceGuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.CiscoGUID, False)
    Dim as5300GuidColumn As String = assignmentData.Fn(AssignmentListData.Fields.As5300Guid, False)
    ' Same column order and Guid.Empty test as the selection handler, so a double-click opens the
    ' record the ribbon was aimed at for that row.
    If e.Row.Cells.Exists(telDeviceGuidColumn) Then
      Dim deviceGuid As System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.Row.Cells(telDeviceGuidColumn).Value)
      If deviceGuid <> System.Guid.Empty Then
        m_frmMain.LaunchSetDevice(deviceGuid)
        Exit Sub
      End If
    End If
    If e.Row.Cells.Exists(circuitGuidColumn) Then
      Dim circuitGuid As System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.Row.Cells(circuitGuidColumn).Value)
      If circuitGuid <> System.Guid.Empty Then
        m_frmMain.LaunchCircuit(circuitGuid)
        Exit Sub
      End If
    End If
    If e.Row.Cells.Exists(buildingCoreDeviceGuidColumn) Then
      Dim coreDeviceGuid As System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.Row.Cells(buildingCoreDeviceGuidColumn).Value)
      If coreDeviceGuid <> System.Guid.Empty Then
        m_frmMain.LaunchCiscoDevice(coreDeviceGuid)
        Exit Sub
      End If
    End If
    If e.Row.Cells.Exists(as5300GuidColumn) Then
      Dim as5300Guid As System.Guid = Unique.Utilities.GuidHelper.ObjectToGuid(e.Row.Cells(as5300GuidColumn).Value)
      If as5300Guid <> System.Guid.Empty Then
        m_frmMain.LaunchAS5300Device(as5300Guid)
        Exit Sub
      End If
    End If
    ' Reached only when every column is missing or yields Guid.Empty; the warning is shown and
    ' nothing is opened.
    DisplayMessage.ShowMessage(Me, "There is no set or circuit associated with this connectivity.", _
          "Record Not Loaded", ExceptionMessageBoxSymbol.Warning, ExceptionMessageBoxButtons.OK)
  End Sub


End Class
