' Event data pairing a service manager status DTO with caller-defined payload.
Namespace UICore
Public Class MonitoringCompleteEventArgs
    Inherits EventArgs

    Public Property StatusDTO As Unique.DTO.Table.ServiceManagerStatus.DTOBasic

    Public Property CustomData As Object
End Class
End Namespace
