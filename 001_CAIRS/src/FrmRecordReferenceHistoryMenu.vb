' A menu list form for record reference history. Its shared settings supply the banner, caption
' and images to the base constructor. It creates FrmRecordReferenceHistoryMain as its edit form
' and hands over its callback, display option and delete routine.
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities

Public Class FrmRecordReferenceHistoryMenu

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(MenuSettings, e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' This is Shared so it can be passed to MyBase.New. Each call builds a new ImageList.
    ''' </summary>
    Public Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper

        Dim settings As New CAIRSMenuListForm.MenuListHelper(New RecordReferenceHistory)

        settings.BannerImage = My.Resources.Images.Record_History_32
        settings.Caption = "Record Reference History"

        Dim imgList = New ImageList
        imgList.TransparentColor = Color.Transparent
        imgList.Images.Add("add", My.Resources.Images.Add16)
        imgList.Images.Add("delete", My.Resources.Images.delete_16)
        imgList.Images.Add("CellPhoneType", My.Resources.Images.Record_History_32)

        settings.ImageList = imgList

        Return settings

    End Function
    ''' <summary>
    ''' The column name is ignored, so any grouping request just reloads the form through InitForm.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)

        InitForm()

    End Sub

    Protected Overrides Function CreateNewEditForm() As CAIRS.FrmGenericEditMain
        Return New FrmRecordReferenceHistoryMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup


        Dim myGroup = New ActionSecurityGroup(New RecordReferenceHistory)

        Return myGroup

    End Function
End Class
