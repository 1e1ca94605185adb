' A dialog for toggling which scripts are associated with one switch type, shown as checkbox rows
' in a grid. On load, a ModelState with action key "SwitchScript.LIST.SwitchType" and the
' SwitchType value goes through WinController, which hands back a "DataSet" in the same hash table
' for the grid to bind to. The same ModelState is reused on save with a new action key and a
' "DataTable" of changed rows. m_dirtyBit is set by edits and drives the prompt shown on closing.
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Public Class frm_SwitchScriptAssoc

    ''' <summary>
    ''' Shared between load and save: it carries SwitchType and the returned DataSet, then the
    ''' update action key.
    ''' </summary>
    Dim m_modState As ModelState
    Dim m_switchType As Integer

    Dim m_dirtyBit As Boolean = False
    
    Dim m_notSave As Boolean = True

    Dim m_gridDataSet As DataSet


    Public Sub New(ByVal p_swType As Integer)
        Me.InitializeComponent()

        m_switchType = p_swType

    End Sub

    Private Sub initForm()

        m_modState = New ModelState("SwitchScript.LIST.SwitchType")
        m_modState.HashTable.Add("SwitchType", m_switchType)

        Try
            ' A failure surfaces as a plain Exception carrying only the original message, and the
            ' grid is not built.
            WinController.TransferControl(m_modState)
        Catch ex As Exception
            Throw New Exception(ex.Message)
        End Try

        InitGrid()

    End Sub

    Private Sub InitGrid()

        ' Assumes the controller stored a DataSet under "DataSet"; Tables(0) is bound and later
        ' diffed for changes.
        m_gridDataSet = m_modState.HashTable("DataSet")

        ' Clearing ReadOnly lets checkbox edits write back into the table, which GetChanges in
        ' SaveScriptAssoc relies on.
        m_gridDataSet.Tables(0).Columns(SwitchScriptAssociation.Fields.IsAssigned.ToString()).ReadOnly = False

        Me.grdScriptAssoc.DataSource = m_gridDataSet.Tables(0)

        SetGridProperties()
        Me.grdScriptAssoc.DisplayLayout.Bands(0).Columns("IsAssigned").Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox
        Me.grdScriptAssoc.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.LastRowInGrid)

    End Sub

    Private Sub SetGridProperties()
        Me.grdScriptAssoc.DisplayLayout.Bands(0).Override.ActiveRowAppearance.BackColor = Drawing.Color.White
        Me.grdScriptAssoc.DisplayLayout.Bands(0).Override.ActiveRowAppearance.ForeColor = Drawing.Color.Black
        ' Key and type columns stay in the table for the update but are hidden from the user.
        Me.grdScriptAssoc.DisplayLayout.Bands(0).Columns(SwitchScriptAssociation.Fields.GUID.ToString()).Hidden = True
        Me.grdScriptAssoc.DisplayLayout.Bands(0).Columns(SwitchScriptAssociation.Fields.SwitchType.ToString()).Hidden = True
        Me.grdScriptAssoc.DisplayLayout.Bands(0).Columns(SwitchScriptAssociation.Fields.ScriptAssocGUID.ToString()).Hidden = True
        Me.grdScriptAssoc.DisplayLayout.Bands(0).Columns(SwitchScriptAssociation.Fields.GUID.ToString()).Hidden = True
        Me.grdScriptAssoc.DisplayLayout.Bands(0).Columns(SwitchScriptAssociation.Fields.SwitchType.ToString()).Hidden = True

        Displays.MakeDropDown(m_gridDataSet, Me.grdScriptAssoc)
    End Sub

    Private Sub frm_SwitchScriptAssoc_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' A Yes answer cancels the close and keeps the form open; No lets it close without saving.
        If m_dirtyBit = True Then
            If DisplayMessage.ShowMessage("Some of data has changed. Do you want to save the changes?", MsgBoxStyle.YesNo, Nothing) = MsgBoxResult.Yes Then
                e.Cancel = True
            Else
                e.Cancel = False
            End If
        End If

    End Sub

    Private Sub frm_SwitchScriptAssoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.initForm()

    End Sub    

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick

        Select Case e.Tool.Key

            Case "switchScriptAssoc.Save"
                ' If SaveScriptAssoc throws, Close is never reached and the form stays open.
                SaveScriptAssoc()
                m_notSave = False
                Me.Close()

            Case "switchScriptAssoc.CheckAll"
                Me.checkAll()

            Case "switchScriptAssoc.UncheckAll"
                Me.uncheckAll()

        End Select

    End Sub

    Private Sub checkAll()
        For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.grdScriptAssoc.Rows
            ' IsAssigned uses 1 for assigned and 0 for not; only rows that actually change mark
            ' the form dirty, so checking an all-1 grid leaves m_dirtyBit False.
            If CInt(r.Cells("IsAssigned").Value) <> 1 Then
                r.Cells("IsAssigned").SetValue(1, True)
                m_dirtyBit = True
            End If
        Next
    End Sub

    Private Sub uncheckAll()
        For Each r As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.grdScriptAssoc.Rows
            If CInt(r.Cells("IsAssigned").Value) <> 0 Then
                r.Cells("IsAssigned").SetValue(0, True)
                m_dirtyBit = True
            End If
        Next
    End Sub

    Private Sub grdScriptAssoc_CellChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles grdScriptAssoc.CellChange
        m_dirtyBit = True
    End Sub

    ''' <summary>
    ''' Save all changes to column "IsAssigned" of each row
    ''' </summary>
    Private Sub SaveScriptAssoc()
        Dim dt As New DataTable
        ' Leaving edit mode and calling UpdateData commits a pending checkbox edit to the
        ' DataTable, so the last-clicked cell is not missed by GetChanges.
        Me.grdScriptAssoc.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.ExitEditMode)
        Me.grdScriptAssoc.UpdateData()
        ' GetChanges returns Nothing when no row was modified, which gives the "no changes"
        ' branch.
        dt = m_gridDataSet.Tables(0).GetChanges


        'if dt contain modified record
        If Not dt Is Nothing Then

            'if there is row....
            If dt.Rows.Count > 0 Then

                ' The same ModelState still holds SwitchType and the loaded DataSet; only the
                ' action key and the changed-rows table are replaced.
                m_modState.ActionKey = "SwitchScript.ScriptAssoc.UPDATE"
                m_modState.HashTable("DataTable") = dt

                Try
                    WinController.TransferControl(m_modState)

                    ' Cleared only after a successful transfer, so the closing prompt does not
                    ' fire after a save.
                    m_dirtyBit = False

                Catch ex As Exception
                    Throw New UniqueException("Can not update Switch Script Association" & vbCrLf & ex.Message)
                    
                End Try
            Else
                DisplayMessage.ShowMessage("No rows to save", MsgBoxStyle.OkOnly, Nothing)
            End If
        Else
            DisplayMessage.ShowMessage("no changes", MsgBoxStyle.OkOnly, Nothing)
        End If

    End Sub

End Class
