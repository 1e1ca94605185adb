' Lists 411 interface templates and lets the user add, edit or delete them. The shared Settings
' function supplies the banner, caption, icons and the list, insert and delete action keys to the
' base menu-list form. SetViews shows only the template name column of the grid's data. Insert and
' edit open a Frm411TemplateMain. Deletes, whether started here or from that edit form, go through
' ExecuteDeleteRecord, which sends the row's GUID to WinController under "Interface411.DELETE".
Imports Unique.CAIRS.Common.Schema.Interface411
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities.WinFormsUI.Forms
Imports Unique.Utilities
Imports Unique.CoreBase.ActionBase

Partial Public Class FrmSettings411Template
    Inherits CAIRSMenuListForm

#Region "Constructor"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' Settings is called here, so each new form gets its own MenuListHelper and ImageList
        ' before the designer controls are built.
        MyBase.New(Settings, e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "MenuListHelper Settings"

    Public Shared Function Settings() As MenuListHelper

        Dim menuHelper As MenuListHelper = New MenuListHelper
        menuHelper.BannerImage = My.Resources.Images.Sync_411Interface_16
        menuHelper.Caption = "411 Interface"

        Dim imageList As New System.Windows.Forms.ImageList
        imageList.TransparentColor = Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.Sync_411Interface_Add_16)
        imageList.Images.Add("delete", My.Resources.Images.Sync_411Interface_Delete_16)

        menuHelper.ImageList = imageList

        ' The integer is an index into the image list above: -1 means no icon, 0 is the "add"
        ' image and 1 is the "delete" image, in the order they were added.
        menuHelper.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("Interface411.LIST", -1, Nothing)
        menuHelper.ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("Interface411.INSERT.BEGIN", 0, Nothing)
        menuHelper.ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("Interface411.DELETE", 1, Nothing)

        Return menuHelper
    End Function

#End Region

#Region "Actions"

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' Both layout action classes are filed under the same "Form Layout" label, next to the 411
        ' interface actions.
        Dim asg As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.Interface411)

        asg.AddActionClass(New Unique.CAIRS.Common.Actions.FormLayout, "Form Layout")
        asg.AddActionClass(New Unique.CAIRS.Common.Actions.FormSharedLayout, "Form Layout")

        Return asg
    End Function

#End Region

    Public Overrides Sub SetDefaultActions()

        ' Insert starts enabled and delete starts disabled; the last argument repeats the image
        ' index given in Settings.
        SetAction("Interface411.INSERT.BEGIN", True, 0)
        SetAction("Interface411.DELETE", False, 1)

    End Sub

    Public Overrides Function SetViews(Optional ByVal testOnly As Boolean = False) As Boolean

        ' With testOnly the grid is never read and success is reported.
        If testOnly Then Return True

        Dim i411 As New Unique.CAIRS.Common.Schema.Interface411

        Dim dt As DataTable
        ' The grid may be bound to a DataTable or to a DataSet, in which case only its first table
        ' is used; an unbound grid returns True with no views set.
        If TypeOf Me.grdPickList.UltraGrid.DataSource Is DataTable Then
            dt = CType(Me.grdPickList.UltraGrid.DataSource, DataTable)
        Else
            Dim DS As DataSet = CType(Me.grdPickList.UltraGrid.DataSource, DataSet)
            If DS Is Nothing Then Return True
            dt = DS.Tables(0)
        End If
        If Not dt Is Nothing Then
            ' Views are added only when rows exist, and only for the column whose name matches the
            ' Template_Name field, so GUID and every other column stay hidden.
            If dt.Rows.Count > 0 Then
                For Each column As DataColumn In dt.Columns
                    If column.ColumnName <> "GUID".ToString Then
                        If column.ColumnName = i411.Fn(Unique.CAIRS.Common.Schema.Interface411.Fields.Template_Name) Then
                            SetView(column.ColumnName, column.Caption)
                        End If
                    End If
                Next
            End If
        End If

        Return True

    End Function

#Region "DoAction"

    Public Overrides Sub DoAction(ByVal actionKey As String)

        Select Case actionKey

            Case "Interface411.INSERT.BEGIN"
                CreateNewRecord()

            Case "Interface411.DELETE"
                DeleteSelectedRecord()


        End Select

    End Sub

    Protected Overrides Sub CreateNewRecord()
        Dim EditForm As FrmGenericEditMain = CreateNewEditForm()
        EditForm.ShowAddNewForm()
    End Sub

    Private Sub DeleteSelectedRecord()

        ' The first selected row must be a data row rather than a group-by row before the count is
        ' checked.
        If SelectedRowsInGrid > 0 AndAlso Me.grdPickList.UltraGrid.Selected.Rows(0).IsDataRow = True Then
            If SelectedRowsInGrid > 1 Then
                ' If more than one record is selected then display a message
                DisplayMessage.Show("Please select one record at a time to delete.", "Delete " & m_Settings.Caption, MessageBoxButtons.OK)
            Else
                ' If one record is selected show the message asking if you want to delete it
                Dim gdRecordGuid As Guid = SelectedGuidInRow(0)
                ' InitForm reloads the list only when the delete went through, which is when
                ' TransferControl returned True.
                If ExecuteDeleteRecord(gdRecordGuid, Me) Then
                    InitForm()
                End If
            End If
        Else
            DisplayMessage.ShowMessage("Please select a record to delete and then try again.", MsgBoxStyle.Information, "Delete Record")

        End If

    End Sub

    Protected Overrides Function ExecuteDeleteRecord(ByVal recordGuid As Guid, ByVal ownerForm As System.Windows.Forms.Form, Optional ByVal showWarning As Boolean = True) As Boolean
        If showWarning Then
            ' LCase keeps the prompt in sentence case: with the caption "411 Interface" it reads
            ' "Are you sure you want to delete the selected 411 interface?".
            If DisplayMessage.Show("Are you sure you want to delete the selected " & LCase(m_Settings.Caption) & "?", "Delete " & m_Settings.Caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Return False
            End If
        End If

        Dim delEmail As New ModelState("Interface411.DELETE")
        delEmail.HashTable.Add("GUID", recordGuid)
        ' The Boolean from TransferControl is the method's result, so callers refresh only on
        ' success.
        Return WinController.TransferControl(delEmail, Me, True)
    End Function

    Protected Overrides Sub EditSelectedRecord()

        ' The message does not end the method; with no selection the count check below is simply
        ' False and nothing opens.
        If SelectedRowsInGrid < 1 Then
            DisplayMessage.ShowMessage("Please select a record to edit.", MsgBoxStyle.Information, Nothing)
        End If

        ' Should be 1 row selecter on a grid with single row selection
        If Me.grdPickList.UltraGrid.Selected.Rows.Count = 1 AndAlso Me.grdPickList.UltraGrid.Selected.Rows(0).IsDataRow Then

            ' Get the GUID value selected
            Dim gdTextMessageGuid As Guid = Me.grdPickList.UltraGrid.Selected.Rows(0).Cells("GUID".ToString).Value

            Dim EditForm As FrmGenericEditMain = CreateNewEditForm()

            ' Show the form with the selected record for editing
            EditForm.ShowForm(gdTextMessageGuid)

        End If

    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form receives this form's CallBack and ExecuteDeleteRecord, so a delete started
        ' inside it uses the same confirmation and transfer as the list.
        Return New Frm411TemplateMain(New FrmGenericEditMain.Callback(AddressOf CallBack), DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

#End Region

End Class
