' Menu tree form for resource manager groups. Settings supplies the banner image and caption
' passed to the base constructor, and SetDefaultActions sets the captions for the insert and
' delete actions. CreateNewEditForm opens FrmResourceManagerMain wired to this menu's CallBack and
' ExecuteDeleteRecord.
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Menu
Imports System.Windows.Forms

Public Class FrmResourceManagerMenu
    Inherits CAIRS.CAIRSMenuTreeForm

    Private WithEvents m_frmSelectSubscriber As FrmGenericSelectionList

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        ' Settings is Shared because it is evaluated in the MyBase.New call, before the instance
        ' exists.
        MyBase.New(FrmResourceManagerMenu.Settings(), e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub New()

        MyBase.New(Nothing, Nothing)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim _helper As New CAIRSMenuListForm.MenuListHelper(New ResourceManager())
        _helper.BannerImage = My.Resources.Images.Subscriber_Information_24
        _helper.Caption = "Resource Manager Group"
        Return _helper
    End Function

    Public Overrides Sub SetDefaultActions()
        ' Insert and delete get their captions here, and they differ in the Boolean and index
        ' arguments: True and 0 for insert, False and 1 for delete.
        SetAction(m_Settings.ActionItems.InsertBegin.Key, True, 0, "Add Resource Manager Group")
        SetAction(m_Settings.ActionItems.Delete.Key, False, 1, "Delete Resource Manager Group")
    End Sub

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup

        ' Both layout action classes are registered under the same "Form Layout" caption for
        ' ResourceManager.
        Dim _group As New ActionSecurityGroup(New ResourceManager())

        _group.AddActionClass(New FormLayout(), "Form Layout")
        _group.AddActionClass(New FormSharedLayout(), "Form Layout")
        Return _group

    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Uses the constructor without a manager name, so no Resource_Manager prefill happens.
        Return New FrmResourceManagerMain(New FrmGenericEditMain.Callback(AddressOf CallBack), Me.DisplayOptionForForm, New FrmGenericEditDetails.DeleteRecordDelegate(AddressOf ExecuteDeleteRecord))
    End Function

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            ' A new schema instance is returned on each read.
            Return New Unique.CAIRS.Common.Schema.ResourceManagerMain()
        End Get
    End Property
End Class
