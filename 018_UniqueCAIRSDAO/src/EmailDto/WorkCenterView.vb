' Holds one work center GUID and loads its WorkCenterView record the first time DTO is read, then
' keeps that record for later reads.
Imports Unique.CAIRS.Common
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Namespace EmailDto
Public Class WorkCenterView

    Sub New(workCenterGuid As Guid)

        Me._workCenterGuid = workCenterGuid
    End Sub

    Private _workCenterGuid As Guid
    Private _workCenterView As DTO.View.WorkCenterView.DTOBasic

    Public ReadOnly Property DTO() As DTO.View.WorkCenterView.DTOBasic
        Get
            ' Only a Nothing field starts the query, so a lookup that returns Nothing runs again
            ' on every read, while a row once found is never refreshed.
            If Me._workCenterView Is Nothing Then
                Dim args As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
                args.SearchGroup.AddItemToSearch(New Search.Item("GUID", "=", Me._workCenterGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                Using command As New DAODataCommand.StandardLoadByCriteria(Of DTO.View.WorkCenterView.DTOBasic)(args)
                   Me._workCenterView = command.ForceLoadFirst()
                End Using
            End If
            Return Me._workCenterView
        End Get
    End Property

End Class
End Namespace
