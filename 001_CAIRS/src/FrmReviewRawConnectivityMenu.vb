' Configures a read-only review list for raw connectivity import rows on the shared summary-tree
' menu form. The shared Settings function builds the helper before the base constructor runs,
' setting the action, banner, caption, a delete icon and the view columns. RelatedActions wraps
' the same action type in a security group, and any edit request only shows a message.
Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel

Imports System.Windows.Forms

Partial Public Class FrmReviewRawConnectivityMenu
    Inherits CAIRSMenuSummaryTreeForm

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        ' Settings must be Shared because Visual Basic forbids instance members in the arguments
        ' of a MyBase.New call.
        MyBase.New(Settings(), e)
        InitializeComponent()
    End Sub

    Private Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim o As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.ConnectivityImportRawDetail)

        ' Both actions are cleared, so the helper is given no insert-begin or select-record item.
        o.ActionItems.InsertBegin = Nothing
        o.ActionItems.SelectRecord = Nothing

        o.BannerImage = My.Resources.Images.Connections_information_24
        o.Caption = "Review Raw Connectivity Import"

        Dim imageList As New System.Windows.Forms.ImageList()
        imageList.TransparentColor = System.Drawing.Color.Transparent

        imageList.Images.Add("delete", My.Resources.Images.Connections_delete_16)

        o.ImageList = imageList

        ' Index 0 is the "delete" bitmap, the only image added to the list above.
        o.ActionItems.Delete.ImageIndex = 0

        Dim dbo As New Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail

        ' Columns are appended in this order, and the raw view's last entry is Import_Notes.
        o.ViewList.Add(dbo.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Segment_Number))

        o.ViewList.Add(dbo.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Assigned_Site))

        o.ViewList.Add(dbo.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Building_Name))
        o.ViewList.Add(dbo.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Assigned_Building))
        o.ViewList.Add(dbo.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Directory_Number))


        o.ViewList.Add(dbo.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Terminal_Position))
        o.ViewList.Add(dbo.Fn(Unique.CAIRS.Common.Schema.View.ConnectivityImportRawDetail.Fields.Import_Notes))

        Return o

    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Dim rv As Unique.Utilities.Menu.IActionSecurityGroup
        ' Uses the same action type that Settings passes to the helper.
        rv = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.ConnectivityImportRawDetail)
        Return rv
    End Function
    Protected Overrides Sub EditSelectedRecord()
        ' Overridden so an edit request only shows this notice and changes nothing.
        DisplayMessage.ShowMessage("This record is not editable.", MsgBoxStyle.OkOnly, Nothing)
    End Sub

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            Return False
        End Get
    End Property
End Class
