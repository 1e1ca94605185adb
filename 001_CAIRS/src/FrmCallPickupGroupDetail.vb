' Runs the detail form for a call pickup group and shows the group's members in a grid tree. The
' form adds that grid to its exports and controls whether the group may be deleted. Each record
' load builds a new member controller in m_treeData, and the export step reuses it, so a record
' must be loaded before it is exported. A delete goes through VerifyDelete first. An unsaved new
' record is simply abandoned. A saved record is removed only after a member check and, for DTIT_01
' switches, a switch script dialog. Editing the Label cell shows or hides the Runtime.Go toolbar
' tool, depending on the switch type.
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.ExportBase
Imports Unique.Utilities.GuidHelper
Imports Unique.CAIRS.Common.Schema

Public Class FrmCallPickupGroupDetail
    Inherits CAIRS.FrmGenericEditDetails


#Region " Control Declarations "

    ''' <summary>
    ''' Member grid controller, rebuilt on every record load and passed to the export list under the
    ''' name "Members".
    ''' </summary>
    Private m_treeData As ControlUtilities.GridTreeController.UniqueGridTreeController

#End Region

#Region " Constructor "
    Public Sub New()
        ' Hands a new CallPickUpGroup action set to the base edit form, which drives loading and
        ' saving through it.
        MyBase.New(New Unique.CAIRS.Common.Actions.CallPickUpGroup, Nothing, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Comes after InitializeComponent because amcCallPickupGroup is created there, and the
        ' base class works through amcDetails.
        amcDetails = amcCallPickupGroup
        Me.FormLayoutUltraDockManager = UltraDockManager1

    End Sub
#End Region

    Protected Overrides Function LoadDetails_AfterLoad(detailRecordGuid As Guid) As Boolean

        ' Disposes the previous record's controller before a new one is attached to the same
        ' UltraGrid.
        Unique.Utilities.ObjectHelper.DisposeExistingObject(m_treeData)
        m_treeData = New ControlUtilities.GridTreeController.UniqueGridTreeController(grdCallPickupMembers.UltraGrid, New ControlUtilities.Generic.UniqueActionSet("CallPickUpGroupMember.LIST", Nothing, Nothing, Nothing, Nothing, "Members"))
        ' Members load asynchronously, so the base load goes on and the grid may fill after this
        ' method returns.
        m_treeData.LoadDataAsync(detailRecordGuid)

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Protected Overrides Sub GetExportObjects_AddObjects(lstExport As List(Of ExportableBaseObject))
        MyBase.GetExportObjects_AddObjects(lstExport)
        Dim expExportableObject As ControlUtilities.Export.ExportableObject
        ' The members grid is exported under "Members", after whatever objects the base form
        ' added.
        expExportableObject = New ControlUtilities.Export.ExportableObject(m_treeData, "Members")
        lstExport.Add(expExportableObject)
    End Sub

    Public Overrides Function DeleteRecord() As Boolean

        If VerifyDelete() Then

            ' A record still in the add-begin state is not in the database, so it skips the member
            ' check and switch script. Answering Yes returns True without calling
            ' DeleteRecord_WithoutDelegate.
            If m_modelState.ActionKey = m_basicActions.AddBeginActionKey Then
                If DisplayMessage.Show("This record has not yet been added to the database.  Would you like to abandon this new record without adding it?",
                                       "Abandon New Record?",
                                       MessageBoxButtons.YesNo,
                                       MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Else

                ' The record is deleted only when ScriptSuccess allows it. Otherwise False is
                ' returned and the record stays.
                If ScriptSuccess() Then
                    Return DeleteRecord_WithoutDelegate(False)
                Else
                    Return False
                End If
            End If

        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns True only when the group has no members and either its switch is not DTIT_01 or the
    ''' script dialog closes with Yes or No. In every other case the result keeps its default of
    ''' False, for example when members exist, no script is found or the dialog ends another way.
    ''' </summary>
    Private Function ScriptSuccess() As Boolean
        Dim result As Boolean
        Dim switchGuid As Guid
        Dim cpuMemberHasMembers As Boolean
        Dim enumCollection As IEnumerable(Of DataRow)
        Dim argIndexer As SwitchArgumentIndex
        Dim cairsScriptParam As Unique.CAIRS.Common.Schema.SwitchScriptParameter
        Dim msgBoxResult As DialogResult

        ' Members are counted through the data layer, not from the grid, so rows still loading in
        ' the grid do not affect the check.
        cpuMemberHasMembers = HasMembers(ObjectToGuid(Me(CallPickUpGroup.Fields.Guid.ToString(), True, False)))

        If cpuMemberHasMembers Then
            DisplayMessage.ShowMessage(Me, "Please remove all members attached to this group before deleting.", My.Resources.Messages.ErrorMessageTitle, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
        Else
            switchGuid = ObjectToGuid(Me(CallPickUpGroup.Fields.SwitchGuid.ToString(), True, False))
            If GetSwitchType(switchGuid) <> Unique.DTO.Table.Switch.SwitchType.DTIT_01 Then
                result = True
            Else
                Using frmScript As FrmSwitchScriptDialog = New FrmSwitchScriptDialog(Me.DataSetInModel, switchGuid, Guid.Empty, False)
                ' Queues a delete script for the group's table on this switch. ScriptsAndParams
                ' stays Nothing if no script matches, which the next check handles.
                frmScript.ScriptParameters1.AddScriptToCollection(CallPickUpGroup.TblName,
                                                                       Unique.CAIRS.Common.Schema.SwitchScriptTableAssoc.DataRowState.Delete,
                                                                       switchGuid, 0, 0, Nothing, CallPickUpGroup.TblName, CallPickUpGroup.Fields.SwitchMODIFY.ToString(), True, Nothing, 0)
                If frmScript.ScriptParameters1.ScriptsAndParams Is Nothing Then
                    DisplayMessage.ShowMessage(Me, "Unable to locate script to remove call pickup group.", My.Resources.Messages.ErrorMessageTitle, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                Else
                    cairsScriptParam = New Unique.CAIRS.Common.Schema.SwitchScriptParameter()
                    ' Every parameter row is filled from the form's displayed data. Each row names
                    ' a table and field, which are looked up at row index 0 in the current version
                    ' and written to the row's "Value" column.
                    enumCollection = frmScript.ScriptParameters1.ScriptsAndParams.Tables(cairsScriptParam.TableName).Select().Select(Function(p As DataRow) p)
                    argIndexer = New SwitchArgumentIndex(Me.amcDetails.DisplayData)
                    For Each row In enumCollection
                        Dim tblName As String = Convert.ToString(row(cairsScriptParam.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.TableName, False)))
                        Dim fieldName As String = Convert.ToString(row(cairsScriptParam.Fn(Unique.CAIRS.Common.Schema.SwitchScriptParameter.Fields.FieldName, False)))
                        row("Value") = argIndexer.GetValue(tblName, fieldName, 0, DataRowVersion.Current)
                    Next
                    ' Yes and No both let the delete go ahead. Any other result leaves result
                    ' False, which blocks the delete.
                    msgBoxResult = frmScript.ShowDialog()
                    If msgBoxResult = Windows.Forms.DialogResult.Yes OrElse
                                msgBoxResult = Windows.Forms.DialogResult.No Then
                        result = True
                    Else
                        'Operation Cancelled
                    End If
                End If
                End Using
            End If
        End If

        Return result

    End Function

    ''' <summary>
    ''' Sends a "Switch.SELECT" request keyed by the switch GUID and reads the returned dataset back
    ''' from the same hash table under "DataSet". It expects at least one row. Switch_Type is
    ''' converted to a Byte and then to the enum.
    ''' </summary>
    Private Function GetSwitchType(switchGuid As Guid) As Unique.DTO.Table.Switch.SwitchType
        Dim mdsModelState As Unique.Utilities.ModelState
        Dim ds As DataSet
        Dim dt As DataTable

        mdsModelState = New Unique.Utilities.ModelState("Switch.SELECT")
        mdsModelState.HashTable(DirectCast("GUID", Object)) = switchGuid

        WinController.TransferControl(mdsModelState)

        ds = DirectCast(mdsModelState.HashTable(DirectCast("DataSet", Object)), DataSet)
        dt = ds.Tables(0)
        Return CType(CByte(dt.Rows(0)(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Type.ToString())), Unique.DTO.Table.Switch.SwitchType)
    End Function

    Private Sub amcCallPickupGroup_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcCallPickupGroup.GridAfterCellUpdate

        Dim switchGuid As Guid

        ' Only edits to the Label column trigger the switch lookup, so each such edit makes one
        ' data request.
        If e.Cell.Column.Key = Unique.CAIRS.Common.Schema.SetMain.Fields.Label.ToString Then
            switchGuid = ObjectToGuid(Me(CallPickUpGroup.Fields.SwitchGuid.ToString(), True, False))
            If GetSwitchType(switchGuid) = Unique.DTO.Table.Switch.SwitchType.DTIT_01 Then
                Me.ParentToolbar.ToolHelper.UltraToolbarsManager1.Tools("Runtime.Go").SharedProps.Visible = True
            Else
                Me.ParentToolbar.ToolHelper.UltraToolbarsManager1.Tools("Runtime.Go").SharedProps.Visible = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Uses the same request pattern as GetSwitchType with the member LIST action. One or more
    ''' returned rows count as having members.
    ''' </summary>
    Private Function HasMembers(cpuGuid As Guid) As Boolean
        Dim mdsModel As Unique.Utilities.ModelState
        Dim ds As DataSet
        Dim dt As DataTable

        mdsModel = New Unique.Utilities.ModelState("CallPickUpGroupMember.LIST")
        mdsModel.HashTable(DirectCast("GUID", Object)) = cpuGuid

        WinController.TransferControl(mdsModel)

        ds = DirectCast(mdsModel.HashTable(DirectCast("DataSet", Object)), DataSet)
        dt = ds.Tables(0)
        If dt.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
End Class
