' DAO for path usages, sorted by Path_Usage, with PathUsage.List serving both list and
' insert/update displays. When a delete fails with a database error, it checks whether any
' CrossPath row refers to the record through PathUsageGUID. If one does, the error becomes the
' standard item-in-use error; otherwise the original exception is thrown again.
Imports CairsSchema = Unique.CAIRS.Common.Schema

Public Class PathUsage
  Inherits DAOBase

  Public Sub New()
    MyBase.New(Settings())
  End Sub 'New

  Private Shared Function Settings() As DAOBaseHelper
    Dim HelperSettings As New DAOBaseHelper( _
                    New Common.Actions.PathUsage(), _
                    "Path Usage")

    HelperSettings.PrimarySortField = CairsSchema.PathUsage.Fields.Path_Usage.ToString

    With HelperSettings
      .SourceSchema = New CairsSchema.PathUsage
      .Displays.InsertUpdate = "PathUsage.List"
      .Displays.List = "PathUsage.List"
    End With
    Return HelperSettings
  End Function 'Settings

  Protected Overrides Sub DoDelete_ManageDbException(ByVal ex As System.Data.Common.DbException, ByVal daoHelper As DAOHelper, ByVal deleteRecordGuid As Guid)
    ' Only a confirmed reference changes the error, so other database failures keep their original
    ' exception.
    If PathUsageInUse(daoHelper, deleteRecordGuid) Then
      DoDelete_ManageDbException_ThrowItemInUseError(ex)
    Else
      Throw ex
    End If
  End Sub

  Private Function PathUsageInUse(ByVal daoHelper As DAOHelper, ByVal deleteRecordGuid As Guid) As Boolean
    Dim cPath As New CairsSchema.CrossPath
    Return RecordInUse(daoHelper, deleteRecordGuid, _
                       cPath.TableName, cPath.Fn(CairsSchema.CrossPath.Fields.PathUsageGUID, False))
  End Function
End Class 'PathUsage
