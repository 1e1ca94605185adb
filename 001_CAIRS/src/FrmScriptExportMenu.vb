Option Strict On
Option Explicit On
Imports Unique.CAIRS
Imports Unique.Utilities

''' <summary>
''' Exports switch (WOPR) scripts (with their code, parameters and setting definitions) to plain text XML files that the core data import (FrmImportCoreData) reads
''' back: the list of ScriptExport.LIST with two actions, one file per selected record
''' (ScriptExport.LIST.DoScriptExport) or all selected records in one file (ScriptExport.LIST.DoScriptExportAllInOne). The server gathers
''' each record with its related rows into the model state's DataSet (HashTable("GUID") = the
''' record). Written after its twin FrmSwitchFeatureExportMenu.
''' </summary>
Public Class FrmScriptExportMenu
    Inherits CAIRSMenuTreeForm

    Private Const ExportEachKey As String = "ScriptExport.LIST.DoScriptExport"
    Private Const ExportAllInOneKey As String = "ScriptExport.LIST.DoScriptExportAllInOne"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
    End Sub

    ''' <summary>Shared because the constructor passes it to MyBase.New.</summary>
    Public Overloads Shared Function Settings() As MenuListHelper
        Dim menuParams As New MenuListHelper(New Common.Actions.ScriptExport)
        menuParams.BannerImage = My.Resources.Images.Export_Script_24_1
        menuParams.Caption = "Export WOPR Scripts"
        Return menuParams
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.ScriptExport)
    End Function

    Public Overrides Sub SetDefaultActions()
        Me.SetAction(ExportEachKey, True, -1, "Export (one file each)")
        Me.SetAction(ExportAllInOneKey, True, -1, "Export (same file)")
        MyBase.SetDefaultActions()
    End Sub

    ''' <summary>Exported records are read-only here.</summary>
    Protected Overrides Sub EditSelectedRecord()
        DisplayMessage.ShowMessage("This record is read-only.", MsgBoxStyle.Information, Nothing)
    End Sub

    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        Select Case actionKey
            Case ExportEachKey
                DoExportEach()
                Return
            Case ExportAllInOneKey
                DoExportAllInOne()
                Return
        End Select
        MyBase.DoAction_ManageCustomActionKey(actionKey)
    End Sub

    ''' <summary>The keys of the selected rows (the active row when none is selected).</summary>
    Private Function SelectedGuids() As List(Of Guid)
        Dim result As New List(Of Guid)
        For i As Integer = 0 To SelectedRowsInGrid() - 1
            Dim g As Guid = SelectedGuidInRow(i)
            If g <> Guid.Empty AndAlso Not result.Contains(g) Then result.Add(g)
        Next
        If result.Count = 0 Then
            Dim g As Guid = SelectedGuidInRow(SelectedRow())
            If g <> Guid.Empty Then result.Add(g)
        End If
        If result.Count = 0 Then DisplayMessage.ShowMessage("Select the records to export first.", MsgBoxStyle.Information, Nothing)
        Return result
    End Function

    ''' <summary>Gathers one record on the server; Nothing when the request failed.</summary>
    Private Function GatherRecord(ByVal actionKey As String, ByVal recordGuid As Guid, ByVal alreadyExported As List(Of Guid)) As DataSet
        Dim parms As New ModelState(actionKey)
        parms.HashTable("GUID") = recordGuid
        If alreadyExported IsNot Nothing Then parms.HashTable("ListOfSomeType") = alreadyExported
        If Not WinController.TransferControl(parms, Me, True) Then Return Nothing
        Return TryCast(parms.HashTable("DataSet"), DataSet)
    End Function

    Private Sub DoExportEach()
        Dim guids As List(Of Guid) = SelectedGuids()
        If guids.Count = 0 Then Return
        Using folderDialog As New FolderBrowserDialog
            folderDialog.Description = "Folder for the exported files"
            If folderDialog.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim written As Integer = 0
            For Each g As Guid In guids
                Dim ds As DataSet = GatherRecord(ExportEachKey, g, Nothing)
                If ds Is Nothing Then Continue For
                Dim fileName As String = FileHelperFunctions.ReplaceInvalidCharactersInFileName("ScriptExport_" & g.ToString() & ".xml")
                FrmSetExportMenu.WriteDSToPlainTextXMLFormat(ds, FileHelperFunctions.CombinePathAndFileName(folderDialog.SelectedPath, fileName))
                written += 1
            Next
            DisplayMessage.ShowMessage(written & " file(s) exported.", MsgBoxStyle.Information, Nothing)
        End Using
    End Sub

    Private Sub DoExportAllInOne()
        Dim guids As List(Of Guid) = SelectedGuids()
        If guids.Count = 0 Then Return
        Using saveDialog As New SaveFileDialog
            saveDialog.CheckPathExists = True
            saveDialog.Filter = "XML File|*.xml|All Files|*.*"
            saveDialog.FileName = "ScriptExport.xml"
            If saveDialog.ShowDialog(Me) <> DialogResult.OK Then Return
            ' The list of exported records is shared by the requests, so a record that several
            ' selected records refer to (a base set type) is gathered once.
            Dim exported As New List(Of Guid)
            Dim allData As New DataSet
            For Each g As Guid In guids
                Dim ds As DataSet = GatherRecord(ExportAllInOneKey, g, exported)
                If ds IsNot Nothing Then allData.Merge(ds)
            Next
            FrmSetExportMenu.WriteDSToPlainTextXMLFormat(allData, saveDialog.FileName)
            DisplayMessage.ShowMessage("Export complete", MsgBoxStyle.Information, Nothing)
        End Using
    End Sub

End Class
