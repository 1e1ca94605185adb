''' <summary>
''' Configures the list window for UM8700 mailbox records: MenuSettings gives the base constructor
''' the action class, banner, caption and row images, and CreateNewEditForm opens
''' FrmUM8700MailboxMain wired to this form's callback and delete routine. RelatedActions registers
''' the subscriber and password reset action classes under "Standard Actions".
''' </summary>
Public Class FrmUM8700MailboxMenu

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)
        InitializeComponent()
    End Sub

	Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
		Dim s = New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.UM8700Mailbox)
		s.BannerImage = My.Resources.Images.Mailed_BIll_24
		s.Caption = "UM8700 Mailbox"
		Dim imageList As New ImageList

		imageList.TransparentColor = Color.Transparent
		imageList.Images.Add("add", My.Resources.Images.Add16)
		imageList.Images.Add("delete", My.Resources.Images.delete_16)

		s.ImageList = imageList
		' Indexes follow the order of Images.Add: 0 is the add image, 1 the delete image.
		s.ActionItems.InsertBegin.ImageIndex = 0
		s.ActionItems.Delete.ImageIndex = 1
		Return s
	End Function

    ''' <summary>
    ''' The column name has no effect; regrouping just reinitialises the form.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(columnName As String)
        Dim s As String = columnName
        InitForm()
    End Sub


    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmUM8700MailboxMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim asg As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.UM8700Mailbox)
        asg.AddActionClass(New Unique.CAIRS.Common.Actions.UM8700MailboxSubscriber, "Standard Actions")
        asg.AddActionClass(New Unique.CAIRS.Common.Actions.UM8700PasswordReset, "Standard Actions")

        Return asg
    End Function

End Class
