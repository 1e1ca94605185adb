Option Strict On
Option Explicit On
Imports Unique.Utilities

''' <summary>
''' The export menus (FrmSetExportMenu, FrmScriptExportMenu): a list with two actions that export
''' the selected records to plain text XML files that the core data import (FrmImportCoreData)
''' reads back, one file per selected record or all selected records in one file. The server
''' gathers each record with its related rows into the model state's DataSet (HashTable("GUID") =
''' the record).
''' </summary>
Public Class CAIRSExportMenuForm
    Inherits CAIRSMenuTreeForm

    Private ReadOnly m_exportEachKey As String
    Private ReadOnly m_exportAllInOneKey As String
    Private ReadOnly m_fileNamePrefix As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <param name="fileNamePrefix">The files are named prefix_GUID.xml, or prefix.xml for all in one.</param>
    Public Sub New(ByVal settings As MenuListHelper, ByVal e As NewCAIRSMenuFormEventArgs, ByVal exportEachKey As String, ByVal exportAllInOneKey As String, ByVal fileNamePrefix As String)
        MyBase.New(settings, e)
        m_exportEachKey = exportEachKey
        m_exportAllInOneKey = exportAllInOneKey
        m_fileNamePrefix = fileNamePrefix
    End Sub

    Public Overrides Sub SetDefaultActions()
        Me.SetAction(m_exportEachKey, True, -1, "Export (one file each)")
        Me.SetAction(m_exportAllInOneKey, True, -1, "Export (same file)")
        MyBase.SetDefaultActions()
    End Sub

    ''' <summary>Exported records are read-only here.</summary>
    Protected Overrides Sub EditSelectedRecord()
        DisplayMessage.ShowMessage("This record is read-only.", MsgBoxStyle.Information, Nothing)
    End Sub

    Protected Overrides Sub DoAction_ManageCustomActionKey(ByVal actionKey As String)
        Select Case actionKey
            Case m_exportEachKey
                DoExportEach()
                Return
            Case m_exportAllInOneKey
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
                Dim ds As DataSet = GatherRecord(m_exportEachKey, g, Nothing)
                If ds Is Nothing Then Continue For
                Dim fileName As String = FileHelperFunctions.ReplaceInvalidCharactersInFileName(m_fileNamePrefix & "_" & g.ToString() & ".xml")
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
            saveDialog.FileName = m_fileNamePrefix & ".xml"
            If saveDialog.ShowDialog(Me) <> DialogResult.OK Then Return
            ' The list of exported records is shared by the requests, so a record that several
            ' selected records refer to (a base set type) is gathered once.
            Dim exported As New List(Of Guid)
            Dim allData As New DataSet
            For Each g As Guid In guids
                Dim ds As DataSet = GatherRecord(m_exportAllInOneKey, g, exported)
                If ds IsNot Nothing Then allData.Merge(ds)
            Next
            FrmSetExportMenu.WriteDSToPlainTextXMLFormat(allData, saveDialog.FileName)
            DisplayMessage.ShowMessage("Export complete", MsgBoxStyle.Information, Nothing)
        End Using
    End Sub

End Class
