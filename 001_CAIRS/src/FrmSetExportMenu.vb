Option Strict On
Option Explicit On
Imports Unique.CAIRS
Imports Unique.Utilities

''' <summary>
''' Exports set types (with their buttons, images, switch types, virtual buttons and expansion modules) to plain text XML files that the core data import (FrmImportCoreData) reads
''' back: the list of SetExport.LIST with two actions, one file per selected record
''' (SetExport.LIST.DoSetExport) or all selected records in one file (SetExport.LIST.DoSetExportAllInOne). The server gathers
''' each record with its related rows into the model state's DataSet (HashTable("GUID") = the
''' record). Written after its twin FrmSwitchFeatureExportMenu.
''' </summary>
Public Class FrmSetExportMenu
    Inherits CAIRSMenuTreeForm

    Private Const ExportEachKey As String = "SetExport.LIST.DoSetExport"
    Private Const ExportAllInOneKey As String = "SetExport.LIST.DoSetExportAllInOne"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e)
    End Sub

    ''' <summary>Shared because the constructor passes it to MyBase.New.</summary>
    Public Overloads Shared Function Settings() As MenuListHelper
        Dim menuParams As New MenuListHelper(New Common.Actions.SetExport)
        menuParams.BannerImage = My.Resources.Images.Export_Set_Type_24
        menuParams.Caption = "Export Set Type"
        Return menuParams
    End Function

    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        Return New Common.Actions.ActionSecurityGroup(New Common.Actions.SetExport)
    End Function

    ''' <summary>
    ''' Writes a data set as plain text XML with its schema, so DataSet.ReadXml (the core data
    ''' import) gets the same tables, columns and types back. An existing file is replaced.
    ''' </summary>
    Public Shared Sub WriteDSToPlainTextXMLFormat(ByVal ds As DataSet, ByVal fileName As String)
        If ds Is Nothing Then Throw New ArgumentNullException(NameOf(ds))
        ds.WriteXml(fileName, XmlWriteMode.WriteSchema)
    End Sub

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
                Dim fileName As String = FileHelperFunctions.ReplaceInvalidCharactersInFileName("SetTypeExport_" & g.ToString() & ".xml")
                WriteDSToPlainTextXMLFormat(ds, FileHelperFunctions.CombinePathAndFileName(folderDialog.SelectedPath, fileName))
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
            saveDialog.FileName = "SetTypeExport.xml"
            If saveDialog.ShowDialog(Me) <> DialogResult.OK Then Return
            ' The list of exported records is shared by the requests, so a record that several
            ' selected records refer to (a base set type) is gathered once.
            Dim exported As New List(Of Guid)
            Dim allData As New DataSet
            For Each g As Guid In guids
                Dim ds As DataSet = GatherRecord(ExportAllInOneKey, g, exported)
                If ds IsNot Nothing Then allData.Merge(ds)
            Next
            WriteDSToPlainTextXMLFormat(allData, saveDialog.FileName)
            DisplayMessage.ShowMessage("Export complete", MsgBoxStyle.Information, Nothing)
        End Using
    End Sub

End Class
