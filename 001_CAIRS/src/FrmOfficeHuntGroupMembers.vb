' Lists the members of one office hunt group in a grid and handles adding and deleting them.
' Adding opens a details dialog with the next position after the highest one in the grid and the
' display text of that last member's Number. Deleting asks for confirmation, can build a switch
' script request, and then issues the DELETE action through the controller. The constructor stores
' the group, switch and site GUIDs that both paths pass on. The context menu and keyboard deletion
' both go through ExecuteDeleteRecord and then reload the list.
Imports Unique.Utilities
Imports Unique.Utilities.GuidHelper

Imports Unique
Imports Unique.Utilities.DBUtils
Imports System.Collections.Generic
Imports Unique.Utilities.UIHelpers
Imports Microsoft.SqlServer.MessageBox
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinToolbars
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema


Imports Unique.DTO.Table


''' --------------------------------------------------------------------------------
Partial Public Class FrmOfficeHuntGroupMembers
    Inherits CAIRSDetailsListForm

#Region " Private Members "
    ''' <summary>
    ''' Both are set once in the constructor. Both go to the details dialog, and the switch GUID
    ''' also goes to the switch script dialog and its script request.
    ''' </summary>
    Private m_switchGuid, m_siteGuid As Guid
    ''' <summary>
    ''' Built on the first load and kept, so later reloads reuse the same menu and its single Delete
    ''' handler.
    ''' </summary>
    Private m_delMenu As ContextMenuStrip
#End Region

    ''' <summary>
    ''' Handles only new records: any non-empty GUID returns True at once and opens no dialog. For a
    ''' new record it scans the grid for the highest Position. With positions 1, 2 and 3, the dialog
    ''' receives 4 and the Number of the position-3 row. The list reloads only when the dialog
    ''' returns OK, and True is returned either way.
    ''' </summary>
    Protected Overrides Function EditRecord_DoEdit(ByVal recordGuid As System.Guid) As Boolean
        If recordGuid <> Guid.Empty Then Return True
        ' Starting at 0 means an empty grid yields position 1, and maxSchedBtnLoc stays
        ' Guid.Empty.
        Dim maxLocationInChain As Integer = 0
        Dim rowWithMaxLocation As UltraGridRow
        Dim maxSchedBtnLoc As Guid
        If GridControl1.UltraGrid.Rows.Count > 0 Then
            'Loop through the grid rows and find the maximum button assignment in the chain
            For Each row As UltraGridRow In GridControl1.UltraGrid.Rows
                'The last button assignment in the chain will have the highest location
                If maxLocationInChain < CInt(row.Cells.Item(OfficeHuntGroupMember.Fields.Position.ToString).Value) Then
                    ' The strict "<" means that when two rows share the top position, the first
                    ' one found is kept.
                    rowWithMaxLocation = row
                    maxLocationInChain = CInt(row.Cells.Item(OfficeHuntGroupMember.Fields.Position.ToString).Value)
                    ' The Number cell holds a key GUID, which is turned into display text through
                    ' the drop-down table below.
                    maxSchedBtnLoc = row.Cells.Item(OfficeHuntGroupMember.Fields.Number.ToString).Value
                End If
            Next row
        End If
        Dim strHuntGroupMember As String = ""
        Dim ds As DataSet = Me.GetDataSourceDataSet
        ' The drop-down table for Number maps ValueKEY to DataVALUE. If no row matches, which
        ' includes the empty-grid case, strHuntGroupMember stays an empty string.
        Dim schButtonRows() As DataRow = ds.Tables(Displays.DropDownTableName(OfficeHuntGroupMember.Fields.Number.ToString)).Select("ValueKEY='" & maxSchedBtnLoc.ToString & "'")
        If schButtonRows.Length > 0 Then
            strHuntGroupMember = schButtonRows(0).Item("DataVALUE").ToString
        End If

        ' GetUseWopr runs here, so the switch setting is read fresh each time the dialog opens.
        Dim dlg As New FrmOfficeHuntGroupMemberDetails(recordGuid, m_searchGuid, _
            m_switchGuid, m_siteGuid, maxLocationInChain + 1, maxSchedBtnLoc, _
            strHuntGroupMember, GetUseWopr())
        If dlg.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            LoadList(SearchGuid)
        End If
        dlg.Dispose()
        Return True

    End Function

    ''' <summary>
    ''' Finds the DataSet behind the grid's DataSource, whether the grid is bound to a DataSet, a
    ''' DataTable or a DataView. The drop-down tables live in that DataSet next to the list table.
    ''' It throws for any other source type, and also when the table is not in a DataSet.
    ''' </summary>
    Private Function GetDataSourceDataSet() As DataSet
        Dim ds As DataSet = Nothing
        Dim objDataSource As Object = Me.GridControl1.UltraGrid.DataSource

        If TypeOf (objDataSource) Is System.Data.DataSet Then
            ds = DirectCast(objDataSource, DataSet)
        ElseIf TypeOf (objDataSource) Is System.Data.DataTable Then
            Dim dt As DataTable = DirectCast(objDataSource, DataTable)
            If Not dt.DataSet Is Nothing Then
                ds = dt.DataSet
            End If
        ElseIf TypeOf (objDataSource) Is System.Data.DataView Then
            Dim dv As DataView = DirectCast(objDataSource, DataView)
            If Not dv.Table.DataSet Is Nothing Then
                ds = dv.Table.DataSet
            End If
        Else
            Throw New System.Exception("The selected DataSource is not supported.")
        End If

        If ds Is Nothing Then
            'If ds is nothing then there is an error in the display layout
            Throw New System.Exception("Unable to locate a DataSet to update")
        End If
        Return ds
    End Function

    ''' <summary>
    ''' Returns True when the grid is empty or a DELETE action was issued. Returns False when the
    ''' user declines or cancels the switch dialog. Two prompts decide the path: No to the first
    ''' stops everything, and No to the second deletes without contacting the switch.
    ''' </summary>
    Friend Overrides Function ExecuteDeleteRecord(ByVal recordGuid As Guid, ByVal ownerForm As Form, _
                    Optional ByVal showWarning As Boolean = True) As Boolean

        ' Need to delete all the subsequent records in the chain also.
        Dim ugrRow As UltraGridRow
        ' With no rows there is nothing to confirm, so the method returns True without prompting.
        If GridControl1.UltraGrid.Rows.Count <= 0 Then
            Return True   'There is no record to delete
        ElseIf GridControl1.UltraGrid.Selected.Rows.Count > 0 Then
            ugrRow = GridControl1.UltraGrid.Selected.Rows(0)
        Else
            ugrRow = GridControl1.UltraGrid.Rows(0)
        End If

        ' Holds the position of the record in the first table of DataSetForList, and stays 0 if no
        ' GUID matches. It is used both as the button number of the script request and as the row
        ' read for parameter values.
        Dim rowIndex As Integer
        For Each row As DataRow In DataSetForList.Tables(0).Rows
            If recordGuid = DirectCast(row.Item(OfficeHuntGroupMember.Fields.GUID.ToString), Guid) Then
                rowIndex = DataSetForList.Tables(0).Rows.IndexOf(row)
                Exit For
            End If
        Next

        Dim result As DialogResult = DisplayMessage.Show("Are you sure you want to delete this Office Hunt Group Member?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then
            ' Answering No here skips the switch script dialog entirely and goes straight to the
            ' DELETE action.
            Dim resultMsg As DialogResult = DisplayMessage.Show("Would you like to send this change to the switch?", "Switch Request", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If resultMsg = DialogResult.Yes Then

                Dim frmSwitchSreen As New FrmSwitchScriptDialog(DataSetForList, m_switchGuid, Guid.Empty, False)
                ' The row index goes where AddScriptToCollection expects a button number, so the
                ' resulting script rows carry it as RequestBtnNumber.
                frmSwitchSreen.ScriptParameters1.AddScriptToCollection("OfficeHuntGroupMember", Schema.SwitchScriptTableAssoc.DataRowState.Deleted, m_switchGuid, 0, rowIndex, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, "OfficeHuntGroupMember", OfficeHuntGroupMember.Fields.GUID.ToString, True)
                With New Schema.SwitchScriptParameter
                    'Filter this down to CAIRS parameters which map to switch parameters
                    Dim switchParamRows = From p In frmSwitchSreen.ScriptParameters1.ScriptsAndParams.Tables(.TableName).Select Select p

                    'Get the value in the spooffug table's other field names other wise put into script
                    '------------------------------------------------------
                    Dim indx As New SwitchArgumentIndex(DataSetForList)
                    ' Fills the Value column only for parameter rows that name both a related
                    ' CAIRS table and a field. Rows that name neither, or only one, are left
                    ' unchanged.
                    For Each param As DataRow In switchParamRows
                        Dim relatedTableName As String = param.Item(.Fn(Schema.SwitchScriptParameter.Fields.CairsRelatedTable)).ToString
                        Dim relatedFieldName As String = param.Item(.Fn(Schema.SwitchScriptParameter.Fields.CairsRelatedField)).ToString
                        If String.IsNullOrEmpty(relatedTableName) OrElse String.IsNullOrEmpty(relatedFieldName) Then Continue For

                        ' The value is read at the deleted record's row index, and drop-down
                        ' keys come back as their display text. Convert.ToString turns DBNull into
                        ' an empty string, so a null field also takes the fallback below.
                        Dim result_value As String = Convert.ToString(indx.GetValue(relatedTableName, relatedFieldName, rowIndex, DataRowVersion.Current))
                        ' An empty lookup result falls back to the row's SearchItemGuid. If that
                        ' is DBNull too, Value keeps whatever it already held.
                        If String.IsNullOrEmpty(result_value) Then
                            Dim s_param As Object = param.Item(.Fn(Schema.SwitchScriptParameter.Fields.SearchItemGuid))
                            If s_param IsNot DBNull.Value Then
                                param.Item("Value") = s_param
                            End If
                        Else
                            param.Item("Value") = result_value
                        End If
                    Next
                End With
                Dim frmResult As DialogResult = frmSwitchSreen.ShowDialog()
                frmSwitchSreen.Dispose()
                ' Any result other than Cancel lets the delete go ahead. Cancel falls through to
                ' the final Return False.
                If Not frmResult = Windows.Forms.DialogResult.Cancel Then
                    ' The DELETE action is keyed only by the record GUID. The controller behind
                    ' WinController performs the removal.
                    Dim ms As New Unique.Utilities.ModelState("OfficeHuntGroupMember.DELETE")
                    ms.HashTable.Add("GUID", recordGuid)
                    WinController.TransferControl(ms)
                    Return True
                End If
            Else
                Dim ms As New Unique.Utilities.ModelState("OfficeHuntGroupMember.DELETE")
                ms.HashTable.Add("GUID", recordGuid)
                WinController.TransferControl(ms)
                Return True
            End If
        Else
            Return False
        End If

        ' Reached only when the switch script dialog was cancelled.
        Return False
    End Function

    ''' <summary>
    ''' Runs after every load and sets the context menu each time.
    ''' </summary>
    Protected Overrides Function LoadList_AfterDataLoaded(ByVal searchGuid As System.Guid) As Boolean
        ' Allowing deletion lets the grid raise its before-delete event, which
        ' RowDeletedViaKeyboard intercepts.
        GridControl1.UltraGrid.DisplayLayout.Override.AllowDelete = DefaultableBoolean.True


        If m_delMenu Is Nothing Then
            m_delMenu = New ContextMenuStrip
            m_delMenu.Items.Add("Delete", CType(Nothing, Image), AddressOf cxtMenuDeleteClicked)
        End If

        ' Reassigned after every load, so the grid keeps this menu even when the load resets the
        ' control.
        GridControl1.ContextMenuStrip = m_delMenu

        Return True
    End Function
    ''' <summary>
    ''' Reads the Use_Wopr switch setting (whether changes are sent to the switch). Any failure
    ''' shows the error and yields False.
    ''' </summary>
    Private Function GetUseWopr() As Boolean
        Try
            Dim ms As New Unique.Utilities.ModelState("SystemSettings.SELECT")
            ms.HashTable.Add("Setting_Name", "Use_Wopr")
            ms.HashTable.Add("Category", "Switch")
            WinController.TransferControl(ms)
            Dim ds As DataSet = CType(ms.HashTable("DataSet"), DataSet)
            ' Reads Setting_Value from the first returned row. A missing row or a value that
            ' cannot convert to Boolean throws, which ends in the Catch and yields False.
            Return CType(ds.Tables(0).Rows(0).Item(Unique.CAIRS.Common.Schema.SystemSettings.Fields.Setting_Value.ToString), Boolean)
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' groupGuid becomes the search GUID that LoadList filters on and that the details dialog
    ''' receives.
    ''' </summary>
    Public Sub New(ByVal groupGuid As Guid, ByVal switchGuid As Guid, ByVal siteGuid As Guid)
        MyBase.New(Settings())
        InitializeComponent()
        m_searchGuid = groupGuid
        m_switchGuid = switchGuid
        m_siteGuid = siteGuid

    End Sub

    ''' <summary>
    ''' Each row goes through ExecuteDeleteRecord, so the user is prompted once per row. After that
    ''' the list reloads, and e.Cancel stops the grid from removing rows itself. Only the records
    ''' the controller actually deleted disappear.
    ''' </summary>
    Protected Overrides Sub RowDeletedViaKeyboard(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowsDeletedEventArgs)

        For i As Integer = 0 To e.Rows.Length - 1
            'Cancel the event in order to allow the logic in ExecuteDelet() to do the deletion
            ExecuteDeleteRecord(CType(e.Rows(i).Cells("GUID").Value, System.Guid), Me, False)
        Next
        LoadList(MyBase.SearchGuid)

        e.Cancel = True
    End Sub

#Region " Default Logic "
    ''' <summary>
    ''' Maps this form's list operations to OfficeHuntGroupMember controller actions. List and
    ''' SelectRecord share the SELECT action.
    ''' </summary>
    Public Shared Function Settings() As CAIRSDetailsListForm.TabListHelper
        Dim s As New CAIRSDetailsListForm.TabListHelper
        s.Caption = "Office Hunt Group Members"
        s.ActionItems.Delete = New TabListHelper.TabActions.ActionItem("OfficeHuntGroupMember.DELETE")
        s.ActionItems.Insert = New TabListHelper.TabActions.ActionItem("OfficeHuntGroupMember.INSERT")
        s.ActionItems.InsertBegin = New TabListHelper.TabActions.ActionItem("OfficeHuntGroupMember.INSERT.BEGIN")
        s.ActionItems.List = New TabListHelper.TabActions.ActionItem("OfficeHuntGroupMember.SELECT")
        s.ActionItems.SelectRecord = New TabListHelper.TabActions.ActionItem("OfficeHuntGroupMember.SELECT")
        s.ActionItems.Update = New TabListHelper.TabActions.ActionItem("OfficeHuntGroupMember.UPDATE")
        Return s
    End Function
#End Region

    ''' <summary>
    ''' Does nothing when no rows are selected. Otherwise each selected row is deleted separately,
    ''' with its own prompts, and the list reloads once at the end.
    ''' </summary>
    Private Sub cxtMenuDeleteClicked(ByVal sender As Object, ByVal e As EventArgs)
        If GridControl1.UltraGrid.Selected.Rows.Count > 0 Then
            For i As Integer = 0 To GridControl1.UltraGrid.Selected.Rows.Count - 1
                ExecuteDeleteRecord(CType(GridControl1.UltraGrid.Selected.Rows(i).Cells("GUID").Value, System.Guid), Me, False)
            Next
            LoadList(SearchGuid)
        End If
    End Sub
End Class
