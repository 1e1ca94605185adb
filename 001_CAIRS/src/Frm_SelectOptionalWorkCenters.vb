Option Explicit On

Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Microsoft.ExceptionMessageBox
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.ClientFacade
Imports CAIRS.ControlUtilities.Generic

Public Class Frm_SelectOptionalWorkCenters
    Inherits CAIRSMainFormBase
    '
    ' Form for selecting optional work centers to be activated.
    '
#Region "Class Storage"
    '
    Private frmParent As frm_WorkOrderDetail
    '
    Private SelectedComponent As String
    Private actionSet As UniqueActionSet
    Private m_workOrderGUID As System.Guid
    Private m_GUIDPos As Integer
    Private ds_WorkCenters As DataSet
    Private tbl_WorkCenters As DataTable
    '
    '
    Public WorkCenterActivationList As List(Of Guid)
    ''' <summary>
    ''' Set only by the list's Click handler.
    ''' </summary>
    Dim HasSelections As Boolean
    '
    Public ListWorkCenters As New List(Of clsWorkCenter)

#End Region
#Region "Events"
    '
    Public Event Cancel_Click(sender As Object, e As System.EventArgs)
    Public Event Activate_Centers(sender As Object, e As System.EventArgs)
#End Region

#Region "Initialization"
    ''' <summary>
    ''' Initializes a new instance of the <see cref="Frm_SelectOptionalWorkCenters"/> class.
    ''' </summary>
    ''' <param name="p_FrmParent">The parent work order form.</param>
    ''' <param name="WorkCenters">The work centers.</param>
    Public Sub New(p_FrmParent As frm_WorkOrderDetail, WorkCenters As DataTable)
        '
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' the parent form
        frmParent = p_FrmParent
        '
        ' Add any initialization after the InitializeComponent() call.
        Dim T_W As View.WorkCenterView = New View.WorkCenterView
        HasSelections = False
        tbl_WorkCenters = WorkCenters
        Dim Column1 As String = ""
        ' fill list of work centers
        For Each row As DataRow In WorkCenters.Rows()
            ' construct name
            Column1 = ""
            ' Only rows flagged optional are listed; the rest never reach the dialog.
            If row.Item(T_W.Fn(View.WorkCenterView.Fields.IsOptional)) Then
                Column1 = "TF:" & row.Item(T_W.Fn(View.WorkCenterView.Fields.Time_Frame)).ToString
                Column1 &= " " & row.Item(T_W.Fn(View.WorkCenterView.Fields.WorkCenterName)).ToString
                ' GetTF and GetWCName parse this text back, so changing its format breaks both.
                WorkCenterCheckList.Items.Add(Column1, False)
            End If
        Next
    End Sub
    '
#End Region
    '
#Region "Event Handlers"
    ''' <summary>
    ''' Handles the Click event of the btnCancel control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' Raised before Close so the parent can react while the form still exists.
        RaiseEvent Cancel_Click(sender, e)
        Me.Close()
    End Sub
    '
    ''' <summary>
    ''' Handles the Click event of the btnActivate control.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs" /> instance containing the event data.</param>
    Private Sub btnActivate_Click(sender As System.Object, e As System.EventArgs) Handles btnActivate.Click
        Dim selectStr As String
        Dim tf As String
        Dim WCName As String
        ' Checked items are read when the list was clicked or any item is checked.
        If HasSelections OrElse WorkCenterCheckList.CheckedItems.Count > 0 Then
            For Each selectStr In WorkCenterCheckList.CheckedItems
                tf = GetTF(selectStr)
                WCName = GetWCName(selectStr)
                If WCName Is Nothing Then
                    MsgBox("No work center name", Title:="Warning Will Robinson")
                End If
                Dim WorkCenterStuff = GetWorkCenter(WCName, tf)
                ListWorkCenters.Add(WorkCenterStuff)
            Next
        End If
        ' The event is raised before Close so a handler can still call GetSelectList on the open
        ' form.
        RaiseEvent Activate_Centers(sender, e)
        Me.Close()
    End Sub
#End Region
#Region "Methods"
    ''' <summary>
    ''' Gets the select list.
    ''' </summary>
    ''' <returns>List of work centers being activated.</returns>
    Public Function GetSelectList() As List(Of clsWorkCenter)
        ' Returns the list itself, not a copy.
        GetSelectList = ListWorkCenters
    End Function

    ''' <summary>
    ''' Extract the time frame from the string.
    ''' </summary>
    ''' <param name="checkStr">The original string from the check list.</param>
    ''' <returns>The time frame.</returns>
    Public Function GetTF(ByVal checkStr As String) As String
        '
        ' Left string should be "TF:1" time frame isolated.
        Dim len_str As Integer = InStr(checkStr, " ")
        ' The item text is "TF:<time frame> <name>", so the time frame runs from position 4 up to
        ' the first space: "TF:12 Lathe" has its space at 6, giving Mid(s, 4, 2) = "12".
        Dim tf As String = Mid(checkStr, 4, len_str - 4)
        Return tf
    End Function

    ''' <summary>
    ''' Extract the workcenter name from the string selected from the form.
    ''' </summary>
    ''' <param name="checkStr">The string from the form.</param>
    ''' <returns>The work center name.</returns>
    Public Function GetWCName(ByVal checkStr As String) As String
        '
        Dim len_str As Integer = Len(checkStr) + 1
        Dim loc_str As Integer = InStr(checkStr, " ") + 1
        ' The name is everything after the first space, so names containing spaces stay whole:
        ' "TF:12 Lathe A" gives Mid(s, 7, 6) = "Lathe A".
        Dim WCNAme As String = Mid(checkStr, loc_str, len_str - loc_str)
        Return WCNAme

    End Function

    ''' <summary>
    ''' Gets the work center.
    ''' </summary>
    ''' <param name="WCName">Name of the work center.</param>
    ''' <param name="TF">The TF.</param>
    ''' <returns>work center with given name and tf</returns>
    Public Function GetWorkCenter(WCName As String, TF As String) As clsWorkCenter
        ' search through the work center list and return the center
        ' with given work center name and time frame
        Dim Workcenter As clsWorkCenter = Nothing
        For Each Workcenter In frmParent.m_WorkOrder.WorkCenterList
            ' The match needs both time frame and name, since the list text pairs them to tell the
            ' entries apart.
            If (Workcenter.TimeFrame = CInt(TF) And Workcenter.Name = WCName) Then
                Exit For
            End If
        Next
        Return Workcenter
    End Function
#End Region

    Private Sub WorkCenterCheckList_Click(sender As Object, e As EventArgs) Handles WorkCenterCheckList.Click
        HasSelections = True
    End Sub
End Class
