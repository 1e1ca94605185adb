Public Class FrmCALTETIXTelephonyAreaMenu
    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' Create list form item for CALTETIX Telephony Area
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' MenuSettings is shared because arguments to MyBase.New cannot use instance members.
        MyBase.New(MenuSettings, e)
        InitializeComponent()

    End Sub

    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim settings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.CALTETIXTelephonyArea)
        With settings
            .BannerImage = My.Resources.Images.Devices_24
            .Caption = "CALTETIX Telephony Area"

            'Create a new ImageList
            Dim images As New ImageList
            images.TransparentColor = Drawing.Color.Transparent

            'Add an image to the list and set an image key for it.
            images.Images.Add("add", My.Resources.Images.Add16)
            ' Insertion order fixes the indexes used below: add is 0, delete is 1.
            images.Images.Add("delete", My.Resources.Images.delete_16)

            'Use the ImageList object as the control's image list.
            .ImageList = images

            'Link them
            .ActionItems.InsertBegin.ImageIndex = 0
            .ActionItems.Delete.ImageIndex = 1
        End With

        Return settings
    End Function


    ''' <summary>
    ''' No grouping on this form 
    ''' </summary>
    ''' <param name="columnName"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        ' Grouping is ignored; any requested column just reloads the form.
        InitForm()

    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form gets this menu's callback and delete routine, so its deletes run through
        ' ExecuteDeleteRecord.
        Return New FrmCALTETIXTelephonyAreaMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)

    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        ' Uses the same CALTETIXTelephonyArea action as the menu and edit form.
        Dim groupList As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.CALTETIXTelephonyArea)

        Return groupList
    End Function
End Class
