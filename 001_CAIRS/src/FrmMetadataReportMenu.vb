' Lists global custom report configurations without allowing new entries from the list.
' GetSettings replaces the default List action with "GlobalCustomReport.LIST". Every row operation
' goes through GetDtoFromRow to get a SystemMetadataMenuReportConfiguration DTOBasic. Deleting
' sends that DTO in a "GlobalCustomReport.DELETE" model state and reloads the form on success.
' Editing opens the WPF FrmCustomReport instead of a WinForms edit form.
Imports System.Windows.Forms
Imports Unique
Imports Unique.Base
Imports Unique.CAIRS.ControlUtilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.WPF.Areas.Reporting


#Region "Report Metadata "

Public Class FrmMetadataReportMenu

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(GetSettings, e)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub
    Public Shared Function GetSettings() As MenuListHelper

        Dim s As New MenuListHelper(New Actions.GlobalCustomReport)
        ' The list is driven by the GlobalCustomReport.LIST action rather than whatever default
        ' the helper would derive.
        s.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("GlobalCustomReport.LIST", -1, Nothing)
        s.BannerImage = My.Resources.Images.Global_Changes_24
        s.Caption = "Custom Global Report Configuration"
        Dim il As New ImageList : il.TransparentColor = System.Drawing.Color.Transparent
        il.Images.Add("add", My.Resources.Images.Add16)
        il.Images.Add("delete", My.Resources.Images.delete_16)

        s.ImageList = il
        s.ActionItems.Delete.ImageIndex = 1  'ImageList Index 

        Return s
    End Function

    ''' <summary>
    ''' Returning False disables adding from this menu, so configurations are only edited or deleted
    ''' here.
    ''' </summary>
    Public Overrides ReadOnly Property AddSupported As Boolean
        Get
            Return False
        End Get
    End Property


    Protected Overrides ReadOnly Property PrimaryKeyIsGuid As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides ReadOnly Property PrimaryKeyRelatedModelStateKey As String
        Get
            Return "DTOSingle"
        End Get
    End Property

    Public Overrides Function SelectedPrimaryKeyValueInRow(row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Object
        Return GetDtoFromRow(row)
    End Function
    ''' <summary>
    ''' Shared by row selection, delete and edit, so all three see the same DTO type and the same
    ''' ApplicationException when a row has no bound DataRow.
    ''' </summary>
    Private Function GetDtoFromRow(row As Infragistics.Win.UltraWinGrid.UltraGridRow) As Unique.DTO.View.SystemMetadataMenuReportConfiguration.DTOBasic

        Dim drv As DataRow = ControlUtilities.WinGridUtility.UltraGridHelper.GridRowRelatedDataRow(row, True)
        If drv Is Nothing Then
            Throw New ApplicationException("Failed to resolve the binding object.")
        Else
            Dim d As Unique.DTO.View.SystemMetadataMenuReportConfiguration.DTOBasic
            d = Unique.CoreBase.DTO.Transfer.From.DataRow(Of Unique.DTO.View.SystemMetadataMenuReportConfiguration.DTOBasic)(drv)
            Return d
        End If

    End Function

    Protected Overrides Sub DeleteSelectedRecord_ByRow(rowToDelete As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim d As Unique.DTO.View.SystemMetadataMenuReportConfiguration.DTOBasic = GetDtoFromRow(rowToDelete)

        ' The DTO is stored under "DTOSingle", matching PrimaryKeyRelatedModelStateKey, and
        ' TransferControl runs the GlobalCustomReport.DELETE action with it.
        Dim ms As New Unique.Utilities.ModelState("GlobalCustomReport.DELETE")
        ms.HashTable("DTOSingle") = d
        Dim rc As Boolean = WinController.TransferControl(ms, Me, True)
        ' The list is rebuilt only when the transfer reports success, so a refused or failed
        ' delete leaves the grid unchanged.
        If rc Then
            InitForm()
        End If

    End Sub

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim d As Unique.DTO.View.SystemMetadataMenuReportConfiguration.DTOBasic = GetDtoFromRow(row)

        ' Editing bypasses the base edit-form path and shows the existing configuration in the WPF
        ' report editor.
        Dim WPF As New FrmCustomReport
        WPF.ShowExisting(d)

    End Sub

    Public Shared Function RelatedActions() As Utilities.Menu.IActionSecurityGroup

        Dim Primary As New Actions.ActionSecurityGroup(New Actions.GlobalCustomReport)

        Return Primary
    End Function

End Class

#End Region
