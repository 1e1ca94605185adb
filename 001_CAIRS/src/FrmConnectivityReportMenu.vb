''' <summary>
''' Builds the Connectivity menu from the ConnectivityReport actions, with a banner, a caption and
''' an image list whose "add" icon sits at index 0. The "Add New Dedicated Plant" insert item refers
''' to that icon by index 0. Adding is turned on, and RelatedActions secures the ConnectivityReport
''' actions together with the Connectivity actions under "Manage". New and edited records open in a
''' cross-connect edit form, and metadata is taken from the CrossConnect schema.
''' </summary>
Public Class FrmConnectivityReportMenu
	Inherits CAIRSMenuTreeForm

#Region "Constructor -- Creates Handling Schema Settings"
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub New()
        MyBase.New(DirectCast(Nothing, CAIRSMenuListForm.MenuListHelper), Nothing)
        InitializeComponent()
    End Sub
#End Region

    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim mlh As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.ConnectivityReport)
		Dim imgList As New System.Windows.Forms.ImageList
		imgList.TransparentColor = System.Drawing.Color.Transparent
		imgList.Images.Add("add", My.Resources.Images.Connections_add_16)

		mlh.ImageList = imgList
        mlh.ActionItems.InsertBegin = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("Connectivity.INSERT.BEGIN", 0, "Add New Dedicated Plant")
		mlh.BannerImage = My.Resources.Images.Connections_16
		mlh.Caption = "Connectivity"

		Return mlh

	End Function

    Public Overrides ReadOnly Property AddSupported() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim sg As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.ConnectivityReport)
        sg.AddActionClass(New Unique.CAIRS.Common.Actions.Connectivity, "Manage")

        Return sg
    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmCrossConnectMain(New FrmGenericEditMain.Callback(AddressOf Me.CallBack), Me.DisplayOptionForForm, Me.ExecuteDeleteAddressPointer)

    End Function

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            Return New Unique.CAIRS.Common.Schema.CrossConnect
        End Get
    End Property
End Class
