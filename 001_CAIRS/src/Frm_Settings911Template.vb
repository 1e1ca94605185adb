' Lists 911 interface templates in a menu grid and opens them for adding, editing or deleting.
' Settings describes the banner, the icons and the list, insert and delete action codes. DoAction
' routes the insert and delete actions. Adding and editing both go through CreateNewEditForm,
' which builds a Frm_911TemplateMain wired back to this form's CallBack and ExecuteDeleteRecord.
' Deletion sends the chosen GUID through the controller and reloads the list on success.
Imports Unique.CoreBase.ActionBase


Public Class Frm_Settings911Template

    Inherits CAIRSMenuListForm

#Region " Windows Form Designer generated default instance "

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings is Shared so it can be evaluated as an argument to the base constructor.
        MyBase.New(Settings, e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

#Region " Static methods avaliable in TilesMenu "

    ''' <summary>
    ''' Builds the helper that the constructor passes to the base list form.
    ''' </summary>
    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper

        Dim listHelper As New CAIRSMenuListForm.MenuListHelper

        ' Set the Icon
        listHelper.BannerImage = My.Resources.Images.Sync_911Interface_16
        listHelper.Caption = "911 Interface"

        ' Create the ImageList
        Dim imagelist As New ImageList
        imagelist.TransparentColor = Color.Transparent
        ' Set the Icons for Actions
        imagelist.Images.Add("add", My.Resources.Images.Sync_911Interface_Add_16)
        imagelist.Images.Add("delete", My.Resources.Images.Sync_911Interface_Delete_16)
        ' Add the ImageList to the Helper
        listHelper.ImageList = imagelist

        ' First set the List <code, order>
        listHelper.ActionItems.List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Interface911.LIST", -1, Nothing)
        ' Second set the Insert <code, order>
        listHelper.ActionItems.InsertBegin = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Interface911.INSERT.BEGIN", 0, Nothing)
        ' Third set the Delete <code, order>
        listHelper.ActionItems.Delete = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Interface911.DELETE", 1, Nothing)

        Return listHelper
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        ' The security group is built around the Interface911 actions.
        Dim actionGroup As Unique.CAIRS.Common.Actions.ActionSecurityGroup = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Interface911())
        Return actionGroup

    End Function

#End Region

#Region " Default Actions for MenuControlBar: inserton, edit, delete, report, quit "

    Public Overrides Sub SetDefaultActions()
        ' Insert is passed True and delete False, at orders 0 and 1, matching the orders in
        ' Settings.
        SetAction("Interface911.INSERT.BEGIN", True, 0, Nothing)
        SetAction("Interface911.DELETE", False, 1, Nothing)
    End Sub
#End Region

#Region " Method to set grid columns definition: adjust for DAO calls "

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean
        ' If test only return true

        If testOnly Then Return True
        ' If no data is bound yet, there is nothing to lay out, and the method still reports
        ' success.
        If Me.grdPickList.UltraGrid.DataSource Is Nothing Then Return True

        Dim t911template As New Unique.CAIRS.Common.Schema.Interface911
        ' Shows Last_Date_Time as month/day/year with 12-hour time.
        grdPickList.UltraGrid.DisplayLayout.Bands(0).Columns(t911template.Fn(Unique.CAIRS.Common.Schema.Interface911.Fields.Last_Date_Time, False)).Format = "MM/dd/yyyy hh:mm tt"

        Dim l_table As DataTable
        ' The grid may be bound to a table or to a data set; for a data set, the first table is
        ' used.
        If TypeOf Me.grdPickList.UltraGrid.DataSource Is DataTable Then
            l_table = CType(Me.grdPickList.UltraGrid.DataSource, DataTable)
        Else
            Dim l_dataSet As DataSet = CType(Me.grdPickList.UltraGrid.DataSource, DataSet)
            l_table = l_dataSet.Tables(0)
        End If

        ' Only the Template_Name column gets a view, and only when rows exist; GUID and all other
        ' columns are skipped.
        If l_table IsNot Nothing Then
            If l_table.Rows.Count > 0 Then
                For Each C As DataColumn In l_table.Columns
                    If C.ColumnName <> CStr("GUID") Then
                        If C.ColumnName = t911template.Fn(Unique.CAIRS.Common.Schema.Interface911.Fields.Template_Name, False) Then SetView(C.ColumnName, C.Caption)
                    End If
                Next
            End If
        End If

        Return True

    End Function

#End Region

#Region " Method to handle actions not related to CreateNew or Delete "

    Public Overrides Sub DoAction(ByVal actionKey As String)


        ' Action keys other than these two are ignored.
        Select Case actionKey
            Case "Interface911.INSERT.BEGIN"
                CreateNewRecord()
            Case "Interface911.DELETE"
                DeleteSelectedRecord()
        End Select

    End Sub

#End Region

#Region " Common Methods if not using Infragistics DAO Securities: normally inherited "

    Protected Overrides Sub CreateNewRecord()
        Dim editForm As FrmGenericEditMain = CreateNewEditForm()
        ' Opens the edit form in add mode rather than on an existing GUID.
        editForm.ShowAddNewForm()

    End Sub

    Private Sub DeleteSelectedRecord()
        ' Needs at least one selected data row, not a group or header row; more than one is
        ' refused because deletion works on a single GUID.
        If SelectedRowsInGrid > 0 AndAlso grdPickList.UltraGrid.Selected.Rows(0).IsDataRow Then
            If SelectedRowsInGrid > 1 Then
                'only allow to delete one at a time now
                DisplayMessage.Show("Please select one record at a time to delete.", "Delete " + m_Settings.Caption, MessageBoxButtons.OK)
                Exit Sub
            Else
                Dim targetGUID As Guid
                targetGUID = SelectedGuidInRow(0)
                ' The list reloads only when the delete reports success.
                If ExecuteDeleteRecord(targetGUID, Me) Then
                    InitForm()
                End If
            End If
        Else
            DisplayMessage.ShowMessage("Please select a record to delete and then try again.", MsgBoxStyle.Information, "Delete Record")
        End If

    End Sub

    Protected Overrides Function ExecuteDeleteRecord(ByVal recordGuid As System.Guid, ByVal ownerForm As System.Windows.Forms.Form, Optional ByVal showWarning As Boolean = True) As Boolean
        ' Callers that pass showWarning False skip the confirmation; the edit form receives this
        ' method as its delete delegate.
        If showWarning Then
            If DisplayMessage.Show("Are you sure you want to delete the selected " & LCase(m_Settings.Caption) & "?", "Delete " & m_Settings.Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Return False
            End If
        End If
        ' The model state carries the record GUID under "GUID" for the delete action, and the
        ' controller's return value becomes the result.
        Dim modelState As New Unique.Utilities.ModelState("Interface911.DELETE")
        modelState.HashTable.Add("GUID", recordGuid)
        Return WinController.TransferControl(modelState, Me, True)

    End Function

#End Region

#Region " Common Methods if using Infragistics DAO Securities: upgrad to inherition "

    Protected Overrides Sub EditSelectedRecord()

        ' The no-selection message does not end the method; the next test then finds no single
        ' row, so nothing opens.
        If SelectedRowsInGrid < 1 Then DisplayMessage.ShowMessage("Please select a record to edit.", MsgBoxStyle.Information, Nothing)
        If grdPickList.UltraGrid.Selected.Rows.Count = 1 AndAlso grdPickList.UltraGrid.Selected.Rows(0).IsDataRow Then
            ' The GUID cell value is cast straight to Guid.
            Dim tmp As Object = grdPickList.UltraGrid.Selected.Rows(0).Cells(Unique.CAIRS.Common.Schema.Interface911.Fields.GUID.ToString()).Value
            Dim targetGUID As Guid
            targetGUID = CType(tmp, Guid)

            Dim editForm As FrmGenericEditMain = CreateNewEditForm()
            editForm.ShowForm(targetGUID)
        End If
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain


        ' The callback, display option and delete delegate link the edit window back to this list.
        Return New Frm_911TemplateMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

#End Region

End Class
