' Sets up the data access object for connection type records, passing the base class a helper that
' names the action set, the display label, the sort field, the schema and the list screen used
' after insert, update and list. When a delete fails with a database error, it checks whether any
' connection group still references the record. If one does, the error is reported as an
' item-in-use error; otherwise the original exception is thrown again.
Option Explicit On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema

Public Class ConnectionType
    Inherits DAOBase
    Public Sub New()
        ' Settings is shared, so the helper is built before the base constructor runs and needs no
        ' instance state.
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim returnValue As New DAOBaseHelper(
                                    New Common.Actions.ConnectionType,
                                    "Connection Type")
        returnValue.PrimarySortField = Common.Schema.ConnectionType.Fields.Connection_Type.ToString
        returnValue.SourceSchema = New Common.Schema.ConnectionType
        returnValue.Displays.InsertUpdate = "ConnectionType.List"
        returnValue.Displays.List = "ConnectionType.List"

        Return returnValue
    End Function

    Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException,
                                                       ByVal daoHelper As DAOHelper,
                                                       ByVal deleteRecordGuid As System.Guid)
        ' Only a reference from connection groups turns the failure into an in-use error; any
        ' other cause, such as a reference from elsewhere, rethrows the original exception.
        If ConnectionTypeInUse(daoHelper, deleteRecordGuid) = True Then
            DoDelete_ManageDbException_ThrowItemInUseError(ex)
        Else

            Throw ex
        End If

    End Sub

    Private Function ConnectionTypeInUse(ByVal daoHelper As DAOHelper,
                                    ByVal deleteRecordGuid As Guid) As Boolean
        Dim returnValue As Common.Schema.ConnectionGroup = New Common.Schema.ConnectionGroup()
        ' Looks for the deleted GUID in the connection group table's connection type GUID column.
        Return RecordInUse(daoHelper,
                            deleteRecordGuid,
                            returnValue.TableName,
                            returnValue.Fn(Common.Schema.ConnectionGroup.Fields.ConnectionTypeGUID))
    End Function

End Class
