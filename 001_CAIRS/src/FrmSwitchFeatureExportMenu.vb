' Provides a read-only menu form that exports all switch features to one XML file. The shared
' Settings function supplies the banner, the caption and an image list keyed "Export Features(Same
' File)", and SetDefaultActions reuses that key for its custom action.
' DoAction_ManageCustomActionKey sends that action key to DoFeatureExportAllInOne. That method
' fetches every row, asks for a target file and passes the table to WinController in a ModelState.
' It then writes the returned DataSet as XML and opens the folder.
Imports CAIRS.ControlUtilities.GridTreeController
Imports System.IO
Imports System.IO.Compression
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase
Imports Unique.CAIRS.ClientFacade
Imports CAIRS.ControlUtilities.Generic
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CAIRS.Core.Utilities.BaseTypes
Imports CAIRS.ControlUtilities

Public Class FrmSwitchFeatureExportMenu
    Inherits CAIRSMenuTreeForm

    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        ' Settings is shared, so it can be called here before the instance exists.
        MyBase.New(Settings, e)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Protected Overrides Sub EditSelectedRecord()
        ' Editing is always refused with an information message, so records cannot be changed from
        ' this menu.
        DisplayMessage.ShowMessage("This record is read-only.", MsgBoxStyle.Information, Nothing)
    End Sub

#Region "Overrides"

    Public Overloads Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        Dim MenuParams As New CAIRSMenuListForm.MenuListHelper(New Actions.SwitchFeatureExport)
        MenuParams.BannerImage = My.Resources.Images.Export_Features_16
        MenuParams.Caption = "Export Switch Features"

        Dim _ImageList As New ImageList
        _ImageList.TransparentColor = Color.Transparent
        _ImageList.Images.Add("Export Features(Same File)", My.Resources.Images.Add_Feature_16)
        MenuParams.ImageList = _ImageList

        Return MenuParams

    End Function
    Public Overloads Shared Function RelatedActions() As IActionSecurityGroup
        Dim securitygroup As New ActionSecurityGroup(New Actions.SwitchFeatureExport)
        ' The action is registered under the "Dropdown Management" group for security checks.
        securitygroup.AddActionClass(New Actions.SwitchFeatureExport, "Dropdown Management")
        Return securitygroup
    End Function
    Public Overrides Sub SetDefaultActions()
        ' This key must match the Select Case in DoAction_ManageCustomActionKey, and its last
        ' argument must match the image key added in Settings.
        Me.SetAction("SwitchFeatureExport.LIST.DoFeatureExportAllInOne", True, 0, "Export Features(Same File)")
        MyBase.SetDefaultActions()
    End Sub

    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)

        Select Case actionKey
            Case "SwitchFeatureExport.LIST.DoFeatureExportAllInOne"
                DoFeatureExportAllInOne(actionKey)
                Return
        End Select
        ' Any key not handled above falls through to the base form.
        MyBase.DoAction_ManageCustomActionKey(actionKey)
    End Sub

    Private Sub DoFeatureExportAllInOne(ByVal actionkey As String)

        ' The Using block disposes the dialog on every exit, including the early Returns.
        Using saveFileDialog1 = New SaveFileDialog()
        saveFileDialog1.CheckPathExists = True


        ' If the fetch fails, the export stops before the user is asked for a file.
        If Not TreeControllerForForm.FetchAllDataFromServer(Nothing, True) Then Return

        Dim ds As DataSet = TreeControllerForForm.PrimaryDataSet
        ' Only the first table of the fetched DataSet is exported.
        Dim dtSwitchFeature As DataTable = ds.Tables(0)

        If Not saveFileDialog1.ShowDialog() = DialogResult.OK Then Return

        Dim FilePath As String = FileHelperFunctions.GetPathFromFullPathAndFile(saveFileDialog1.FileName)
        ' ".xml" is appended to the returned name before invalid characters are replaced, so only
        ' the file name is cleaned and the folder path is left untouched.
        Dim fileName As String = FileHelperFunctions.GetFileNameFromFullPathAndFile(saveFileDialog1.FileName) & ".xml"
        fileName = FileHelperFunctions.ReplaceInvalidCharactersInFileName(fileName)

        If saveFileDialog1.FileName = "path" Then Return

        fileName = FileHelperFunctions.CombinePathAndFileName(FilePath, fileName)
        Dim parms As New ModelState(actionkey)
        parms.HashTable("DataTable") = dtSwitchFeature
        ' The table goes in under "DataTable", and the result is read back from the same
        ' ModelState under "DataSet" once the transfer returns.
        WinController.TransferControl(parms, Me, True)


        Dim ds2 As DataSet = CType(parms.HashTable("DataSet"), DataSet)
        FrmSetExportMenu.WriteDSToPlainTextXMLFormat(ds2, fileName)
        DisplayMessage.ShowMessage("Feature Export complete", MsgBoxStyle.Information, Nothing)
        ' Starting a process on a folder path opens it in the shell, which shows the user where
        ' the file was written.
        System.Diagnostics.Process.Start(FilePath)
        End Using

    End Sub

#End Region


End Class
