Option Strict On
Option Explicit On
Imports Unique.CAIRS
Imports Unique.Utilities

''' <summary>
''' Exports set types (with their buttons, images, switch types, virtual buttons and expansion modules) to plain text XML files that the core data import (FrmImportCoreData) reads
''' back: the list of SetExport.LIST with two actions, one file per selected record
''' (SetExport.LIST.DoSetExport) or all selected records in one file (SetExport.LIST.DoSetExportAllInOne). The server gathers
''' each record with its related rows into the model state's DataSet (HashTable("GUID") = the
''' record). Written after its twin FrmSwitchFeatureExportMenu; the export itself is CAIRSExportMenuForm's.
''' </summary>
Public Class FrmSetExportMenu
    Inherits CAIRSExportMenuForm

    Private Const ExportEachKey As String = "SetExport.LIST.DoSetExport"
    Private Const ExportAllInOneKey As String = "SetExport.LIST.DoSetExportAllInOne"

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(Settings(), e, ExportEachKey, ExportAllInOneKey, "SetTypeExport")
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

End Class
