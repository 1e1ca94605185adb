' Lists port groups in a grid and routes the insert, delete and select actions either to a detail
' form or to the controller. InitForm builds a "PortGroup.LIST" ModelState and passes it to
' WinController.TransferControl. It then binds the returned DataSet to the grid. InitForm runs on
' construction with event args, on LoadData, and as the callback given to each detail form.
' Deletion first checks every selected group against the whole port detail list, then removes the
' grid rows, sends the same ModelState with a delete key and reloads.
Imports Infragistics.Win
Imports Unique.CAIRS
Imports Unique.Utilities

Public Class Frm_SwitchPortGroupList
    Inherits CAIRSMenuForm

#Region "Action & View Keys"


#End Region

#Region "Constants"
    ''' <summary>
    ''' Image indexes passed to SetAction for the insert, delete and select actions.
    ''' </summary>
    Private Const ADD_USER_IMAGE_INDEX As Integer = 0
    Private Const DELETE_USER_IMAGE_INDEX As Integer = 1
    Private Const SELECT_USER_IMAGE_INDEX As Integer = 2

#End Region

    ''' <summary>
    ''' Replaced by each InitForm call. DeletePortGroup reuses it, so the DataSet it carries is the
    ''' same object bound to the grid when the rows are deleted.
    ''' </summary>
    Private m_modState As ModelState

#Region "Constructors"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        InitializeComponent()
        InitForm()
    End Sub

    ''' <summary>
    ''' Unlike the other constructor, this one does not call InitForm, so the grid stays unbound
    ''' until LoadData runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

    End Sub


#End Region

#Region " Init Form & Refresh "


    ''' <summary>
    ''' Handed to every detail form so the list is reloaded through InitForm.
    ''' </summary>
    Private Sub Callback()
        InitForm()
    End Sub

    ''' <summary>
    ''' None of these return a view, grid or image list to the base form.
    ''' </summary>
    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        Return False
    End Function

    Public Overrides Function GetUltraGrid() As Infragistics.Win.UltraWinGrid.UltraGrid
        Return Nothing
    End Function

    Public Overrides Function GetImageListForActionItems() As ImageList
        Return Nothing
    End Function

    Public Overrides Sub DoAction(ByVal actionKey As System.String)


        ' Keys other than these three are ignored.
        Select Case (actionKey)
            Case "PortGroup.INSERT"
                Me.CreateNewPortGroup()

            Case "PortGroup.DELETE"
                Me.DeletePortGroup()

            Case "PortGroup.SELECT"
                Me.EditPortGroup()

        End Select

    End Sub

    ''' <summary>
    ''' Insert is enabled from the start, while delete and select stay disabled until a row is
    ''' selected.
    ''' </summary>
    Public Overrides Sub SetDefaultActions()

        Me.SetAction("PortGroup.INSERT", True, ADD_USER_IMAGE_INDEX, Nothing)
        Me.SetAction("PortGroup.DELETE", False, DELETE_USER_IMAGE_INDEX, Nothing)
        Me.SetAction("PortGroup.SELECT", False, SELECT_USER_IMAGE_INDEX, Nothing)

    End Sub

    Public Sub InitForm()
        ' A fresh ModelState per load means an earlier action key such as "PortGroup.DELETE" does
        ' not carry into the list request.
        m_modState = New ModelState("PortGroup.LIST")
        Try
            WinController.TransferControl(m_modState)
            Me.grdPortGroupList.DataSource = m_modState.HashTable("DataSet")
            SetDefaultActions()
        Catch ex As Exception
            ' On failure the grid binding and default actions set above may be skipped.
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try

    End Sub

    Public Overrides Sub LoadData()
        Me.InitForm()
    End Sub

    Private Sub grdPortGroupList_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles grdPortGroupList.AfterSelectChange
        ' With zero or several rows selected, delete and select keep whatever state they had, but
        ' the action bar is still refreshed.
        If Me.grdPortGroupList.Selected.Rows.Count = 1 Then
            Me.SetAction("PortGroup.DELETE", True, DELETE_USER_IMAGE_INDEX, Nothing)
            Me.SetAction("PortGroup.SELECT", True, SELECT_USER_IMAGE_INDEX, Nothing)
        End If
        Me.SetActionsAndViews(False, False)
    End Sub

    Private Sub grdPortGroupList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdPortGroupList.DoubleClick
        Me.EditPortGroup()
    End Sub


#End Region


#Region " Business Methods "

    Private Sub EditPortGroup()
        Dim PortGroupObj As New Common.Schema.PortGroup
        If Me.grdPortGroupList.Selected.Rows.Count = 1 Then
            ' The Guid is parsed from the displayed text of the GUID column of the single selected
            ' row.
            Dim PortGroupGuid As Guid = New Guid(Me.grdPortGroupList.Selected.Rows(0).Cells(PortGroupObj.Fn(Common.Schema.PortGroup.Fields.GUID, False)).Text)
            Dim newFrm As New Frm_SwitchPortGroupListDetail(AddressOf Callback, PortGroupGuid)
            newFrm.Show()
        End If
    End Sub
    Private Sub CreateNewPortGroup()
        ' With no Guid, the detail form is opened for a new group.
        Dim newFrm As New Frm_SwitchPortGroupListDetail(AddressOf Callback)
        newFrm.Show()
    End Sub
    Private Sub DeletePortGroup()
        Dim PortGroupObj As New Common.Schema.PortGroup
        Dim bDeleteClickedDeleted As Boolean = False
        If Me.grdPortGroupList.Selected.Rows.Count > 0 Then
            ' Every selected group is checked, and one group with ports blocks the whole deletion.
            If IsPortGroupClean() Then
                Dim result As MsgBoxResult
                result = DisplayMessage.ShowMessage("Are you sure you want to delete the selected PortGroup?", MsgBoxStyle.YesNo, Nothing)
                If result = MsgBoxResult.Yes Then
                    Dim row As UltraWinGrid.UltraGridRow
                    ' Walks backwards so that removing a row does not shift the indexes still to
                    ' be visited. Delete(False) suppresses the grid's own confirmation prompt.
                    For i As Integer = Me.grdPortGroupList.Selected.Rows.Count - 1 To 0 Step -1
                        row = Me.grdPortGroupList.Selected.Rows(i)
                        row.Delete(False)
                        bDeleteClickedDeleted = True
                    Next

                End If
            Else
                DisplayMessage.ShowMessage("One of PortGroup you chose has PortDetail", MsgBoxStyle.OkOnly, Nothing)
            End If

            ' The controller is only called when rows were removed. Its errors are swallowed, and
            ' the list is reloaded in either case.
            If bDeleteClickedDeleted Then
                m_modState.ActionKey = "PortGroup.DELETE"
                Try
                    WinController.TransferControl(m_modState)
                Catch e As Exception
                End Try
                Me.InitForm()
            End If
        End If


    End Sub

    Private Function IsPortGroupClean() As Boolean
        Dim bIsPortGroupClean As Boolean = True
        Dim PortGroupObj As New Common.Schema.PortGroup
        Dim row As UltraWinGrid.UltraGridRow
        For i As Integer = Me.grdPortGroupList.Selected.Rows.Count - 1 To 0 Step -1
            row = Me.grdPortGroupList.Selected.Rows(i)
            ' Reads the cell's Value, not its Text as EditPortGroup does. The full port detail
            ' list is fetched once per selected group.
            If HasLENUnderGroup(New Guid(row.Cells(PortGroupObj.Fn(Common.Schema.PortGroup.Fields.GUID, False)).Value.ToString())) Then
                bIsPortGroupClean = False
            End If
        Next
        Return bIsPortGroupClean

    End Function

    ''' <summary>
    ''' If there is any Port under the group, return true. False if there is no Port.
    ''' </summary>
    Friend Function HasLENUnderGroup(ByVal portGroupGuid As Guid) As Boolean
        Dim bHasLENUnderGroup As Boolean = False
        Dim dsPortDetail As New DataSet
        Dim PortDetailObj As New Common.Schema.PortDetail
        Dim m_ModelState As ModelState

        ' Each call requests the whole port detail list and scans it locally for matching group
        ' Guids.
        m_ModelState = New ModelState("PortDetail.LIST")
        Try
            WinController.TransferControl(m_ModelState)
            dsPortDetail = CType(m_ModelState.HashTable("DataSet"), DataSet)

            For Each dr As DataRow In dsPortDetail.Tables(0).Rows
                Dim value As Guid = CType(dr(PortDetailObj.Fn(Common.Schema.PortDetail.Fields.PortGroupGUID, False)), Guid)
                ' The loop has no early exit, so every port detail row is compared even after a
                ' match.
                If value = portGroupGuid Then bHasLENUnderGroup = True
            Next
        Catch ex As Exception

            ' On failure the error is shown and True is returned, which the caller reads as
            ' "ports under the group".
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            bHasLENUnderGroup = True
        End Try
        Return bHasLENUnderGroup
    End Function


#End Region

End Class
