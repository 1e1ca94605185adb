''' <summary>
''' Values the data layer stores (018 ActiveCalls' call repricing requests).
''' </summary>
Public NotInheritable Class Constants
    ''' <summary>The status of a call repricing request (UCE_RepriceCalls_Request.Status, a ProcessStatus) not yet started.</summary>
    Public Const UCE_REQUEST_STATUS_NOTSTARTED As Byte = Global.Unique.DTO.Table.SwitchRequest.ProcessStatus.NotExecuted
End Class
