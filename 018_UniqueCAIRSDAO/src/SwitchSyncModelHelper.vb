' Gives typed, read-only access to the values of a switch sync request held in a ModelState, one
' property per key. Each getter reads its key through the base class each time it is called, so
' nothing is cached; numeric values go through CInt before becoming the sync-action enum.
Imports Unique.DTO.Table.SwitchSyncAdvancedInstance

Public Class SwitchSyncModelHelper
    Inherits Unique.Model.BaseModelStateHelper


    Public Sub New(p_modelState As Utilities.ModelState)
        MyBase.New(p_modelState)
    End Sub
    Public ReadOnly Property SwitchSyncReportType() As DTO.Table.SwitchSyncProject.SwitchSyncAction
        Get
            Return CInt(GetRequiredValue("SwitchSyncReportType", Nothing))
        End Get
    End Property

    Public ReadOnly Property DataTable() As DataTable
        Get
            Return GetRequiredValue("DataTable", Nothing)
        End Get
    End Property

    Public ReadOnly Property GUID() As Guid
        Get
            Return GetRequiredValue("GUID", Nothing)
        End Get
    End Property

    Public ReadOnly Property SwitchGUID() As Guid
        Get
            Return GetRequiredValue("SwitchGUID", Nothing)
        End Get
    End Property

    ''' <summary>
    ''' This key and SyncProjectGuid's carry a SwitchDataSync. prefix, unlike the plain GUID key
    ''' that NewFromExistingFile uses as the log GUID.
    ''' </summary>
    Public ReadOnly Property SyncLogGuid() As Guid
        Get
            Return GetRequiredValue("SwitchDataSync.SyncLogGuid", Nothing)
        End Get
    End Property

    Public ReadOnly Property SyncDetails() As String
        Get
            ' The only optional value here: it uses GetValue instead of GetRequiredValue and
            ' converts the result to a string.
            Return Utilities.StringManip.ObjectToCStr(GetValue("SwitchDataSync.SyncDetails"))
        End Get
    End Property

    Public ReadOnly Property SwitchType() As Integer
        Get
            Return CInt(GetRequiredValue("SwitchType", Nothing))
        End Get
    End Property

    Public ReadOnly Property SyncType() As DTO.Table.SwitchSyncProject.SwitchSyncAction
        Get
            Return CInt(GetRequiredValue("SyncType", Nothing))
        End Get
    End Property

    Public ReadOnly Property SyncProjectGuid() As Guid
        Get
            Return GetRequiredValue("SwitchDataSync.SyncProjectGuid", Nothing)
        End Get
    End Property

End Class
