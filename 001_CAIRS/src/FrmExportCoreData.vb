Option Strict On
Option Explicit On
Imports Unique.CAIRS
Imports Unique.Utilities

''' <summary>
''' Export Core Data (debug mode): exports the switch scripts, the set types and the switch
''' features of the database, each kind into one plain text XML file in a chosen folder, in the
''' format the core data import (FrmImportCoreData) reads. Each kind is listed (its LIST action)
''' and gathered on the server the way its own export form does it (FrmScriptExportMenu,
''' FrmSetExportMenu, FrmSwitchFeatureExportMenu).
''' </summary>
Public Class FrmExportCoreData
    Inherits CAIRSMenuForm

    Private ReadOnly chkScripts As New CheckBox With {.Text = "Switch scripts", .Checked = True, .AutoSize = True}
    Private ReadOnly chkSetTypes As New CheckBox With {.Text = "Set types", .Checked = True, .AutoSize = True}
    Private ReadOnly chkFeatures As New CheckBox With {.Text = "Switch features", .Checked = True, .AutoSize = True}
    Private ReadOnly lblStatus As New Label With {.AutoSize = True}

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(e)
        Text = "Export Core Data"
        Dim layout As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .FlowDirection = FlowDirection.TopDown, .Padding = New Padding(8)}
        Dim btnExport As New Button With {.Text = "Export...", .AutoSize = True}
        AddHandler btnExport.Click, Sub() DoExport()
        layout.Controls.AddRange(New Control() {chkScripts, chkSetTypes, chkFeatures, btnExport, lblStatus})
        Controls.Add(layout)
    End Sub

    Private Sub DoExport()
        Using folderDialog As New FolderBrowserDialog With {.Description = "Folder for the core data files"}
            If folderDialog.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim written As New List(Of String)
            If chkScripts.Checked AndAlso ExportEachRecord(Common.Actions.ScriptExport.List, "ScriptExport.LIST.DoScriptExportAllInOne", folderDialog.SelectedPath, "ScriptExport.xml") Then written.Add("scripts")
            If chkSetTypes.Checked AndAlso ExportEachRecord(Common.Actions.SetExport.List, "SetExport.LIST.DoSetExportAllInOne", folderDialog.SelectedPath, "SetTypeExport.xml") Then written.Add("set types")
            If chkFeatures.Checked AndAlso ExportFeatures(folderDialog.SelectedPath) Then written.Add("features")
            lblStatus.Text = If(written.Count = 0, "Nothing exported.", "Exported: " & String.Join(", ", written) & " to " & folderDialog.SelectedPath)
        End Using
    End Sub

    ''' <summary>The first table of a LIST action's result (Nothing when the request failed).</summary>
    Private Function ListAll(ByVal listKey As String) As DataTable
        Dim ms As New ModelState(listKey)
        If Not WinController.TransferControl(ms, Me, True) Then Return Nothing
        Dim ds As DataSet = TryCast(ms.HashTable("DataSet"), DataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return Nothing
        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Gathers every listed record (by its GUID column) with the export key into one data set, the
    ''' list of gathered records shared so a record referred to twice is gathered once, and writes it.
    ''' </summary>
    Private Function ExportEachRecord(ByVal listKey As String, ByVal exportKey As String, ByVal folder As String, ByVal fileName As String) As Boolean
        Dim table As DataTable = ListAll(listKey)
        If table Is Nothing OrElse Not table.Columns.Contains("GUID") Then Return False
        Dim exported As New List(Of Guid)
        Dim allData As New DataSet
        For Each row As DataRow In table.Rows
            Dim recordGuid As Guid = GuidHelper.ObjectToGuid(row("GUID"))
            If recordGuid = Guid.Empty OrElse exported.Contains(recordGuid) Then Continue For
            Dim ms As New ModelState(exportKey)
            ms.HashTable("GUID") = recordGuid
            ms.HashTable("ListOfSomeType") = exported
            If Not WinController.TransferControl(ms, Me, True) Then Return False
            Dim ds As DataSet = TryCast(ms.HashTable("DataSet"), DataSet)
            If ds IsNot Nothing Then allData.Merge(ds)
        Next
        FrmSetExportMenu.WriteDSToPlainTextXMLFormat(allData, FileHelperFunctions.CombinePathAndFileName(folder, fileName))
        Return True
    End Function

    ''' <summary>The switch features: the whole list is handed to the server's feature export.</summary>
    Private Function ExportFeatures(ByVal folder As String) As Boolean
        Dim table As DataTable = ListAll(Common.Actions.SwitchFeatureExport.List)
        If table Is Nothing Then Return False
        Dim ms As New ModelState(Common.Actions.SwitchFeatureExport.DoFeatureExportAllInOne)
        ms.HashTable("DataTable") = table
        If Not WinController.TransferControl(ms, Me, True) Then Return False
        Dim ds As DataSet = TryCast(ms.HashTable("DataSet"), DataSet)
        If ds Is Nothing Then Return False
        FrmSetExportMenu.WriteDSToPlainTextXMLFormat(ds, FileHelperFunctions.CombinePathAndFileName(folder, "FeatureExport.xml"))
        Return True
    End Function

End Class
