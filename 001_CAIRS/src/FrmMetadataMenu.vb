' Configures the System Metadata menu list form. The shared GetSettings builds the MenuListHelper
' that the constructor hands to the base class before InitializeComponent runs. When custom
' reporting is allowed, it also registers import and export action groups by key.
' DoAction_ProcessActionGroup routes those same keys to the import and export managers and passes
' every other action set to the base class. Selected grid rows become SystemMetadataMain DTOBasic
' objects, and records open for editing in FrmMetadataMain.
Imports System.Windows.Forms
Imports Unique
Imports Unique.Base
Imports Unique.CAIRS.ControlUtilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema


Public Class FrmMetadataMenu
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' GetSettings must be Shared because it is evaluated as an argument to MyBase.New, before
        ' any instance member can be used.
        MyBase.New(GetSettings, e)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Private Shared Function GetSettings() As MenuListHelper

        Dim s As New MenuListHelper(New Actions.SystemMetadataMain)
        s.BannerImage = My.Resources.Images.Global_Changes_24
        s.Caption = "System Metadata"

        ' Images are added in a fixed order, "add" at index 0 and "delete" at index 1, and the
        ' Delete action below relies on that order.
        Dim il As New ImageList : il.TransparentColor = System.Drawing.Color.Transparent
        il.Images.Add("add", My.Resources.Images.Add16)
        il.Images.Add("delete", My.Resources.Images.delete_16)

        s.ImageList = il
        s.ActionItems.Delete.ImageIndex = 1  'ImageList Index 

        ' The setting is read once, when the menu settings are built, so the import and export
        ' groups exist only if custom reporting was allowed at that moment.
        If Unique.Framework.SystemSetting.Data.ApplicationData.MetaHelper.AllowCustomReporting Then
            ' This key must match the one tested in DoAction_ProcessActionGroup, or the action
            ' falls through to the base handler.
            Dim uImport As New ControlUtilities.Generic.UniqueActionSet("SystemMetadataMain.UPDATE.Merge",
                Nothing, Nothing, Nothing, Nothing, Nothing) With
                {.CustomCaption = "Import System Metadata",
                 .ImageForBanner = My.Resources.Images.History_24_Configuration}
            s.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(uImport, -1))

            Dim uExport As New ControlUtilities.Generic.UniqueActionSet("SystemMetadataMain.LIST.Export",
                Nothing, Nothing, Nothing, Nothing, Nothing) With
                {.CustomCaption = "Export System Metadata",
                 .ImageForBanner = My.Resources.Images.History_24_Configuration}
            s.ActionItems.CustomActionGroups.Add(New MenuListHelper.MenuActions.ActionGroup(uExport, -1))
        End If

        Return s
    End Function

    Protected Overrides Sub DoAction_ProcessActionGroup(ByVal actionSet As ControlUtilities.Generic.UniqueActionSet)
        ' Dispatch is by ListActionKey string, so renaming a key in GetSettings requires the same
        ' change here.
        If actionSet.ListActionKey = "SystemMetadataMain.UPDATE.Merge" Then
            Dim ie As New CAIRS.UICore.Metadata.ImportManager
            ie.DoImport()
        ElseIf actionSet.ListActionKey = "SystemMetadataMain.LIST.Export" Then
            UICore.Metadata.ExportManager.DoExport()
        Else
            MyBase.DoAction_ProcessActionGroup(actionSet)
        End If
    End Sub

    Protected Overrides ReadOnly Property PrimaryKeyIsGuid As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property PrimaryKeyRelatedModelStateKey As String
        Get
            ' Existing records are passed under the "DTOSingle" model-state key, the same key
            ' FrmMetadataReportMenu uses when it builds its delete request.
            Return "DTOSingle"
        End Get
    End Property
    ''' <summary>
    ''' Returns the whole DTOBasic built from the row's DataRow rather than a scalar key, and throws
    ''' ApplicationException if the row has no bound DataRow.
    ''' </summary>
    Public Overrides Function SelectedPrimaryKeyValueInRow(row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Object
        Dim drv As DataRow = ControlUtilities.WinGridUtility.UltraGridHelper.GridRowRelatedDataRow(row, True)
        If drv Is Nothing Then
            Throw New ApplicationException("Failed to resolve the binding object.")
        Else
            Dim d As Unique.DTO.Table.SystemMetadataMain.DTOBasic
            d = Unique.CoreBase.DTO.Transfer.From.DataRow(Of Unique.DTO.Table.SystemMetadataMain.DTOBasic)(drv)
            Return d
        End If

    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        ' The edit form receives this menu's CallBack and ExecuteDeleteRecord delegates, so saves
        ' and deletes made there are reported back through this list.
        Return New FrmMetadataMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)

    End Function

    Public Shared Function RelatedActions() As Utilities.Menu.IActionSecurityGroup

        ' The security group is built over the same SystemMetadataMain action set that GetSettings
        ' uses.
        Dim Primary As New Actions.ActionSecurityGroup(New Actions.SystemMetadataMain)

        Return Primary
    End Function

End Class
