Imports System.Speech
Imports Framework.Resources
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Security
Imports Unique.CAIRS.Common
Imports Unique.Framework
Imports Framework.Utilities.ReportHelper
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities
Imports Unique.Utilities.Menu.Resource
Imports Unique.CAIRS.DAO
Imports Framework.Resources.Images
Imports CAIRS.ControlUtilities.CAIRSMenuListForm
Imports Infragistics.Win.UltraWinGrid
Imports System.ComponentModel

Partial Public Class FrmVendorMediaImportMenu
    Inherits CAIRSMenuSummaryTreeForm
    ''' <summary>
    ''' This field is replaced each time Settings runs, so it holds the most recently created action
    ''' group.
    ''' </summary>
    Private Shared m_actions As Actions.VendorMediaImportProject
    Private Const mc_ShowAllFileImports As String = "All File Imports"
    Private schFile As New Schema.VendorMediaImportProjectFile
    ''' <summary>
    ''' This is the column holding the file GUID, read from the selected rows in the "All File
    ''' Imports" view.
    ''' </summary>
    Private fldGUID As String = schFile.Fn(Schema.VendorMediaImportProjectFile.Fields.GUID)

#Region "Relate"

    ''' <summary>
    ''' The list of views and the action images for this menu are built here.
    ''' </summary>
    Private Shared Function Settings() As MenuListHelper

        m_actions = New Actions.VendorMediaImportProject()
        Dim result As New MenuListHelper(m_actions)
        '
        ' Images always same
        result.BannerImage = My.Resources.Images.MediaImport_16

        '
        ' Read from xml use schema Translation File 
        result.Caption = "Vendor Media Import"

        Dim menuImages As ImageList = New ImageList()
        menuImages.TransparentColor = System.Drawing.Color.Transparent
        menuImages.Images.Add("add", My.Resources.Images.MediaImport_16)
        menuImages.Images.Add("delete", My.Resources.Images.MediaImport_16)
        result.ImageList = menuImages
        ' Image indexes follow the order the images were added: "add" is 0, "delete" is 1.
        result.ActionItems.Delete.ImageIndex = 1
        result.ActionItems.InsertBegin.ImageIndex = 0

        'Add ViewListNames for the Views
        With m_actions.DisplayList.SchemaRef
            result.ViewList.Add(.Fn(Schema.VendorMediaImportProject.Fields.GUID))
            result.ViewList.Add(.Fn(Schema.VendorMediaImportProject.Fields.Fiscal_Year))
            result.ViewList.Add(.Fn(Schema.VendorMediaImportProject.Fields.VendorGUID))
            ' This entry is not a schema field. DoViewGrouping, IsViewASummary and
            ' EditSelectedRecord match it by this caption.
            result.ViewList.Add(mc_ShowAllFileImports)
        End With
        Return result
    End Function

    ''' <summary>
    ''' Returns the action groups used in this menu
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks>Used by RBAC Group permissions</remarks>
    Public Shared Function RelatedActions() As Menu.IActionSecurityGroup
        ' Each action class is placed under "Import" or "Template" for group permissions.
        Dim toReturn As New Actions.ActionSecurityGroup(New Actions.VendorMediaImportProject)
        toReturn.AddActionClass(New Actions.VendorMediaImportProjectGroup, "Import")
        toReturn.AddActionClass(New Actions.VendorMediaImportProjectFile, "Import")
        toReturn.AddActionClass(New Actions.VendorMediaImportProjectFileRawDataRow, "Import")
        toReturn.AddActionClass(New Actions.VendorMediaImportDelimeter, "Template")
        toReturn.AddActionClass(New Actions.VendorMediaImportTemplate, "Template")
        toReturn.AddActionClass(New Actions.VendorMediaImportTemplateColumns, "Template")
        toReturn.AddActionClass(New Actions.VendorMediaImportTemplateCallTypes, "Template")
        Return toReturn
    End Function

#End Region

#Region "Constuctors"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings, e)

        'This call is required by designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub New()
        MyBase.New(Nothing, Nothing)

        'This call is required by designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

#Region "Properties"


    Public Overrides ReadOnly Property AddSupported() As Boolean
        Get
            ' the following is a temporary code. We keep the old method and if a client is turned on for advanced import and they dont have the application & The option to update the import type from old to advanced exists
            ' Then we should allow them to add media import from main. Once all the clients move to advanced then the media import list main form will just have an edit option. 
            ' When launching from Vendor media import referral form we shouldnt block them from adding
            Dim ImportSetting As String = SystemSetting.LoadStandard.GetString("Vendor Media Import Menu Option")
            Dim useAdvancedImport As New Unique.CAIRS.Common.SysSettings.ValueHelper.UseAdvancedMediaImport()

            ' Adding is allowed only when AllowAddOld accepts the setting, and then only if the
            ' base class allows it too. FrmVendorMediaImportMain.GetSettings makes the same check.
            If useAdvancedImport.AllowAddOld(ImportSetting) Then
                ' new media import 4.0
                Return MyBase.AddSupported
            End If

            Return False
        End Get
    End Property

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmVendorMediaImportMain(AddressOf CallBack, Me.DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    Protected Overrides Sub DoViewGrouping(columnName As String)

        Select Case columnName

            ' This view lists files across all projects, so no ProjectGUID is supplied.
            Case mc_ShowAllFileImports
                ' action requires following parameters : ProjectGUID, ProjectFileRawDataGUID
                ' we wouldnt need the ProjectGUID as we are not filtering on project
                Me.InitForm("VendorMediaImportProjectFile.LIST.DoListImportedFileByDate")

            Case Else
                MyBase.DoViewGrouping(columnName)
        End Select

    End Sub

    ''' <summary>
    ''' For a non-summary view, the grid search is bound to the tree controller instead of the base
    ''' summary handling.
    ''' </summary>
    Protected Overrides Sub AfterTreeDataLoaded()
        If IsViewASummary(m_lastViewLoaded) Then
            MyBase.AfterTreeDataLoaded()
        Else
            GridSearchControl1.InitControl(Me.TreeControllerForForm, True)
        End If
    End Sub

    ''' <summary>
    ''' The "All File Imports" view is never treated as a summary, even when the base class says it
    ''' is one.
    ''' </summary>
    Protected Overrides Function IsViewASummary(viewName As String) As Boolean
        If MyBase.IsViewASummary(viewName) Then
            Return Not (m_lastViewLoaded = mc_ShowAllFileImports)
        End If
        Return False
    End Function

    Protected Overrides Function CreateTreeController_DetermineListAction(ByVal listActionKey As String) As String

        Select Case listActionKey
            ' This key is returned unchanged and not passed to the base mapping.
            Case "VendorMediaImportProjectFile.LIST.DoListImportedFileByDate"
                Return "VendorMediaImportProjectFile.LIST.DoListImportedFileByDate"

        End Select

        Return MyBase.CreateTreeController_DetermineListAction(listActionKey)
    End Function

    ''' <summary>
    ''' In the file view a row is a project file, not a project, so it opens the raw data list
    ''' instead of the project editor.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord()
        If m_lastViewLoaded = mc_ShowAllFileImports Then
            EditSelectedRecord_FileRawData()
        Else
            MyBase.EditSelectedRecord()
        End If
    End Sub

    Private Sub EditSelectedRecord_FileRawData()
        Dim rowGuid As Guid

        ' One raw data form opens per selected row. Group-by rows and rows with an empty GUID are
        ' skipped.
        For Each row As UltraGridRow In Me.grdPickList.UltraGrid.Selected.Rows
            If row.IsDataRow Then
                rowGuid = Unique.Utilities.GuidHelper.ObjectToGuid(row.Cells(fldGUID).Value)

                If rowGuid <> Guid.Empty Then
                    Dim formRawData As New FrmVendorMediaImportRawDataListMain(AddressOf Me.CallBack)
                    formRawData.ShowForm(rowGuid)
                End If
            End If
        Next
    End Sub

    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            ' No basic view is offered for this menu.
            Return False
        End Get
    End Property

#End Region

End Class
