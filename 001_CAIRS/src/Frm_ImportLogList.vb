' Lists import log entries and adds two custom actions to the standard list actions: deleting
' every log entry and undoing a selected import. Settings supplies the banner, caption, images and
' the delete and list action keys to the base list form. SetDefaultActions registers the two extra
' action keys, and DoAction_ManageCustomActionKey routes them to handlers that confirm with the
' user and pass a ModelState to WinController. The list is reloaded after any custom action.
Imports Unique.Utilities
Imports System.Drawing.Text
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Common.Actions
Public Partial Class Frm_ImportLogList
    Inherits CAIRSMenuListForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)
        InitializeComponent()
    End Sub

    Public Shared Function Settings() As MenuListHelper

        Dim m_Settings As New MenuListHelper
        With m_Settings
            .BannerImage = My.Resources.Images.Sync_ImportExternalData_24
            .Caption = "Import Log"

            ' All three keys share one icon; SetDefaultActions looks them up by key, so the names
            ' must match.
            Dim myImageList As New System.Windows.Forms.ImageList()
            myImageList.TransparentColor = System.Drawing.Color.Transparent
            myImageList.Images.Add("delete", My.Resources.Images.Sync_ImportExternalData_16)
            myImageList.Images.Add("delete_all", My.Resources.Images.Sync_ImportExternalData_16)
            myImageList.Images.Add("undo", My.Resources.Images.Sync_ImportExternalData_16)
            .ImageList = myImageList

            .ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("ImportLog.DELETE", 1)
            .ActionItems.List = New MenuListHelper.MenuActions.ActionItem("ImportLog.LIST")


        End With
        Return m_Settings


    End Function
    Public Overrides Sub SetDefaultActions()
        MyBase.SetDefaultActions()

        SetAction("ImportLog.DELETE.DeleteAll", True, m_Settings.ImageList.Images.IndexOfKey("delete_all"), "Delete all")
        SetAction("ImportLog.DELETE.Undo", True, m_Settings.ImageList.Images.IndexOfKey("undo"), "Undo Import")

    End Sub

    ''' <summary>
    ''' Groups the import log action class under the Import actions for security, then adds the
    ''' activity log's related actions.
    ''' </summary>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        Dim asg As New ActionSecurityGroup(New Import)

        With asg
            .AddActionClass(New ImportLog, "Import Log")
        End With
        FrmActivityLogByRecord.RelatedActionsAdd(asg)
        Return asg

    End Function
    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        Select Case actionKey
            Case "ImportLog.DELETE.DeleteAll"
                DoDeleteAll()
            Case "ImportLog.DELETE.Undo"
                DoImportUndo()
            Case Else
                MyBase.DoAction_ManageCustomActionKey(actionKey)
        End Select

        ' Runs after every key, including those handed to the base class, so the list reflects
        ' deletes and undos.
        MyBase.LoadData()
    End Sub
    ''' <summary>
    ''' Left empty, so opening a log row does nothing.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord()
    End Sub

    Private Sub DoDeleteAll()

        ' Asks first because this removes every log entry and with it the ability to undo imports.
        If DisplayMessage.Show("You will not be able to view the log or undo the import operation after this action. Are you sure you want to proceed ?", "Confirm delete all", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim ms As New ModelState(actionKey:="ImportLog.DELETE.DeleteAll")
            WinController.TransferControl(ms, Me, True)
        End If


    End Sub
    Private Sub DoImportUndo()

        Dim ms As New ModelState(actionKey:="ImportLog.DELETE.Undo")
        ' Without an active row nothing happens, not even a prompt.
        If grdPickList.UltraGrid.ActiveRow IsNot Nothing Then

            If DisplayMessage.Show("This operation will delete the imported records. Are you sure you want to proceed ?", "Confirm undo", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                ' The active row's GUID tells the undo action which import to reverse.
                ms.HashTable.Item("GUID") = grdPickList.UltraGrid.ActiveRow.Cells("GUID").Value

                Try
                    WinController.TransferControl(ms, Me)
                    DisplayMessage.ShowMessage(Me, "Successfully reversed the import operation.", "Success")
                Catch ex As Exception
                    DisplayMessage.ShowErrorForm(Me, ex)
                End Try

            End If
            ' Clears the import conversion cache whenever a row was active, whether or not the
            ' user confirmed or the undo succeeded.
            Frm_ImportConversion.ClearCache()
        End If
    End Sub

End Class
