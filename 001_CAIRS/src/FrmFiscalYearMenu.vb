''' <summary>
''' Fiscal-year menu tree that opens FrmFiscalYearMain. The shared MenuSettings builds the banner,
''' caption and icon list around the BillingFiscalYear action for the base constructor. When the
''' base asks for an editor, it gets a FrmFiscalYearMain wired back to this menu's callback and
''' delete routine. Shared members expose the related security group and menu key, and an instance
''' property gives the schema used for metadata.
''' </summary>
Public Class FrmFiscalYearMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        ' MenuSettings is evaluated before the base constructor runs, so it uses no instance
        ' state.
        MyBase.New(MenuSettings, e)
        InitializeComponent()
    End Sub

    Private Shared Function MenuSettings() As CAIRSMenuListForm.MenuListHelper
        Dim menuListHelper = New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.BillingFiscalYear)

        menuListHelper.BannerImage = My.Resources.Images.Billing_24
        menuListHelper.Caption = "Fiscal Year"
        Dim imageList = New ImageList
        imageList.TransparentColor = Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.Add16)
        imageList.Images.Add("delete", My.Resources.Images.delete_16)

        menuListHelper.ImageList = imageList

        ' Indexes follow insertion order into the image list: "add" is 0 and "delete" is 1.
        menuListHelper.ActionItems.InsertBegin.ImageIndex = 0
        menuListHelper.ActionItems.Delete.ImageIndex = 1
        Return menuListHelper
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' The edit form reports back through this menu's CallBack and deletes records through its
        ' ExecuteDeleteRecord.
        Return New FrmFiscalYearMain(New FrmGenericEditMain.Callback(AddressOf Me.CallBack), DisplayOptionForForm, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf ExecuteDeleteRecord))

    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim Action = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.BillingFiscalYear)
        Return Action
    End Function


    Public Shared ReadOnly Property RelatedMenuKey As String
        Get
            ' Same text as the menu caption set in MenuSettings.
            Return "Fiscal Year"
        End Get
    End Property

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            ' Each read creates a new schema object.
            Return New Unique.CAIRS.Common.Schema.BillingFiscalYear
        End Get
    End Property
End Class
