''' <summary>
''' Edit grid for port detail records that hands the detail and parent GUIDs, optional close
''' callback and drop-down filter to the generic edit grid base, with settings naming the PortDetail
''' select, insert, insert-begin, update and delete action keys.
''' </summary>
Public Class FrmPortDetailEdit
    Inherits FrmGenericEditGrid
    Public Sub New(ByVal detailRecordGuid As System.Guid, ByVal parentRecordGUID As Guid, Optional ByVal closeCallBack As CloseCallback = Nothing, Optional ByVal dropDownFilter As DropDownFilter = Nothing)
        MyBase.New(detailRecordGuid, parentRecordGUID, GetEditGridSettings, closeCallBack, Nothing, dropDownFilter)
    End Sub
    Private Shared Function GetEditGridSettings() As FrmGenericEditGrid.EditGridSettings
        Dim formSettings As New FrmGenericEditGrid.EditGridSettings
        formSettings.ActionKeyInsert = "PortDetail.INSERT"
        formSettings.ActionKeyInsertBegin = "PortDetail.INSERT.BEGIN"
        formSettings.ActionKeySelect = "PortDetail.SELECT"
        formSettings.ActionKeyUpdate = "PortDetail.UPDATE"
        formSettings.ActionKeyDelete = "PortDetail.DELETE"
        Return formSettings
    End Function

End Class
