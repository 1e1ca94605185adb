' Carries the inputs for starting one switch sync: the project, dump range, uploaded file bytes
' and optional advanced parameters.
Imports Unique.DTO.Table
Imports Unique.Remedy.WebServices.WSWorkOrderIntegration
Imports Unique.Remedy.Helpers
Imports Unique.CAIRS.Common.Schema
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Unique.Database
Imports ZenleMex

Namespace Helpers.SwitchSync
    Public Class StartSyncArgs
        Public Property DTOProject As DTO.Table.SwitchSyncProject.DTOBasic
        Public Property DumpRange As String
        ''' <summary>
        ''' Each instance gets a fresh guid unless a caller replaces it; this is the key sync log
        ''' entries are tied to.
        ''' </summary>
        Public Property SyncLogGuid As Guid = Guid.NewGuid()
        Public Property FileBytes() As Byte()
        Public Property AdvancedParameters() As List(Of DTO.Table.SwitchSyncAdvancedInstance.DTOBasic)

        Public ReadOnly Property HasAdvancedParameters() As Boolean
            Get
                ' False both when the list was never set and when it is empty, so callers need no
                ' null check.
                If AdvancedParameters Is Nothing Then Return False
                Return AdvancedParameters.Any
            End Get
        End Property

    End Class

End Namespace
