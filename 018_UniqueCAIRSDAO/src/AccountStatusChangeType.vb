' Sets up the generic DAO base for account status change type records, giving it the action class,
' display names, schema and sort field. It also changes how a failed delete is reported. If the
' database rejects a delete and an account status management row still references the change type,
' the base class's in-use error is raised. Otherwise the original exception is rethrown.
Option Strict On

Public Class AccountStatusChangeType : Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim returnValue As New DAOBase.DAOBaseHelper(New Common.Actions.AccountStatusChangeType, "Account Status Change Type")
        returnValue.PrimarySortField = Common.Schema.AccountStatusChangeType.Fields.status_change_type.ToString
        returnValue.SourceSchema = New Common.Schema.AccountStatusChangeType

        returnValue.Displays.InsertUpdate = "AccountStatusChangeType.InsertUpdate"
        returnValue.Displays.List = "AccountStatusChangeType.List"
        Return returnValue
    End Function

    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException, ByVal daoHelper As DAOHelper, ByVal deleteRecordGuid As System.Guid)
        If AccountStatusTypeInUse(daoHelper, deleteRecordGuid) Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else
            Throw ex
        End If
    End Sub

    ''' <summary>
    ''' Looks for referencing rows through the change type GUID column of the account status
    ''' management table.
    ''' </summary>
    Private Function AccountStatusTypeInUse(ByVal daoHelper As DAOHelper, changeTypeGuid As Guid) As Boolean
        Dim schema As New Common.Schema.AccountStatusManagement()
        Return RecordInUse(daoHelper, changeTypeGuid, schema.TableName, schema.Fn(Common.Schema.AccountStatusManagement.Fields.AccountStatusChangeTypeGUID))
    End Function

End Class
