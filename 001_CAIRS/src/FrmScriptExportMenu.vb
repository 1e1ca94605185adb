Option Strict On
Option Explicit On
Imports Unique.CAIRS
Imports Unique.Utilities

''' <summary>
''' Exports switch (WOPR) scripts (with their code, parameters and setting definitions) to plain text XML files that the core data import (FrmImportCoreData) reads
''' back: the list of ScriptExport.LIST with two actions, one file per selected record
''' (ScriptExport.LIST.DoScriptExport) or all selected records in one file (ScriptExport.LIST.DoScriptExportAllInOne). The server gathers
''' each record with its related rows into the model state's DataSet (HashTable("GUID") = the
''' record). Written after its twin FrmSwitchFeatureExportMenu; the export itself is CAIRSExportMenuForm's.
''' </summary>
Public Class FrmScriptExportMenu
    Inherits CAIRSExportMenuForm

    Private Const ExportEachKey As String = "ScriptExport.LIST.DoScriptExport"
    Private Const ExportAllInOneKey As String = "ScriptExport.LIST.DoScriptExportAllInOne"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e, ExportEachKey, ExportAllInOneKey, "ScriptExport")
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

End Class
