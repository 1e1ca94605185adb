' Shows imported QTel 5000 rate data as a read-only menu list: adding is turned off, no edit form
' is created, editing shows a message, and grouping just reinitializes the form.
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Actions.QueueActions
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Menu

Public Class FrmQTel5000RateDataMenu

	Public Sub New(e As NewCAIRSMenuFormEventArgs)
		MyBase.New(MenuSettings, e)

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	''' <summary>
	''' The image list holds add at index 0 and delete at index 1, so ImageIndex = 1 gives the
	''' Delete action the delete image; each call makes a new action object and image list.
	''' </summary>
	Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
		Dim ml As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.QTel5000RateData)
		ml.BannerImage = My.Resources.Images.UCE_RateGroups_24
		ml.Caption = "QTel 5000 Rate Data"
		Dim l As ImageList
		l = New ImageList
		l.TransparentColor = Color.Transparent
		l.Images.Add("add", My.Resources.Images.Add16)
		l.Images.Add("delete", My.Resources.Images.delete_16)
		ml.ImageList = l
		ml.ActionItems.Delete.ImageIndex = 1
		Return ml
	End Function

	''' <summary>
	''' The column name is ignored, and every grouping request just runs InitForm again.
	''' </summary>
	Protected Overrides Sub DoViewGrouping(columnName As String)
		Dim test As String = columnName

		' No Grouping yet.
		InitForm()

	End Sub

	Public Overrides ReadOnly Property AddSupported As Boolean
		Get
			Return False
		End Get
	End Property

	Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
		DisplayMessage.Show("Records are not editable from this menu.  These records are imported.")
	End Sub

	Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
		Return Nothing
	End Function

	Public Shared Function RelatedActions() As IActionSecurityGroup
		Dim group As Unique.CAIRS.Common.Actions.ActionSecurityGroup = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.QTel5000RateData)

		Return group

	End Function


End Class
