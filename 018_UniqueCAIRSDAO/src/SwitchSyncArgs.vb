' Carries the settings and state of one switch sync run: the report and switch it concerns, its
' log and project GUIDs, the dump range, privileges, a performance recorder and the advanced
' options chosen for it. An instance is built directly or from a saved sync's model state, and the
' two boolean properties read the advanced options once SetAdvancedParameters has supplied them.
Imports System.Linq
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Schema.SwitchSyncProject
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table.SwitchSyncAdvancedInstance
Imports Unique.Utilities.Search

Public Class SwitchSyncArgs
    Public ReportType As DTO.Table.SwitchSyncProject.SwitchSyncAction
    Public ReportData As DataTable
    Public SyncProjectGuid As Guid
    Public SwitchGuid As Guid
    Public SwitchType As Int32
    Public AutoUpdate As Boolean
    Public CompType As DTO.Table.SwitchSyncProject.ComparisonType

    Public SyncLogGuid As Guid
    Public DumpRange As String
    Public UserPrivileges As Common.Privileges
    Public ReadOnly Performance As New PerformanceWatch()

    ''' <summary>
    ''' Empty until SetAdvancedParameters runs: a sync that stops before reading its options (its
    ''' report missing) has none, and its Finally still reads them.
    ''' </summary>
    Private AdvancedArgs As New HashSet(Of String)

    ''' <summary>
    ''' Copies a saved sync's values from the model helper: the log GUID comes from its GUID value
    ''' and the dump range from SyncDetails, while ReportData, AutoUpdate, CompType and
    ''' UserPrivileges keep their defaults.
    ''' </summary>
    Public Shared Function NewFromExistingFile(modelSync As SwitchSyncModelHelper) As SwitchSyncArgs
        Dim retval As New SwitchSyncArgs()
        retval.SyncLogGuid = modelSync.GUID
        retval.SwitchGuid = modelSync.SwitchGUID
        retval.SwitchType = modelSync.SwitchType
        retval.ReportType = modelSync.SyncType

        retval.SyncProjectGuid = modelSync.SyncProjectGuid
        retval.DumpRange = modelSync.SyncDetails
        Return retval
    End Function

    ''' <summary>
    ''' Replaces any earlier options; duplicates collapse, and the checks below need the exact
    ''' option text, with the same case.
    ''' </summary>
    Public Sub SetAdvancedParameters(lstParams As List(Of DTOBasic))
        AdvancedArgs = New HashSet(Of String)
        For Each adv As DTOBasic In lstParams
            AdvancedArgs.Add(adv.AdvancedSyncOption)
        Next
    End Sub

    Public ReadOnly Property ShouldMatchByNumber As Boolean
        Get
            Return AdvancedArgs.Contains("Match by Number")
        End Get
    End Property

    Public ReadOnly Property IncludePerformanceMetrics As Boolean
        Get
            Return AdvancedArgs.Contains("Include Detailed Performance Metrics")
        End Get
    End Property

End Class
