Namespace Helpers.DAOCore.CESServiceManager
''' <summary>
''' One service of the service manager as StandardActions loads it: its configuration row, its
''' status row and whether a cancellation has been requested for it.
''' </summary>
<Serializable()>
Public Class ModelService

    Public Property Config As Unique.DTO.Table.ServiceManagerConfiguration.DTOBasic

    ''' <summary>
    ''' Nothing until a status row is loaded or created for the service.
    ''' </summary>
    Public Property Status As Unique.DTO.Table.ServiceManagerStatus.DTOBasic

    ''' <summary>
    ''' True when a ServiceManagerCancellation row names this service.
    ''' </summary>
    Public Property NeedsCancel As Boolean

    ''' <summary>
    ''' The configuration's startup type as the enum the schedule checks compare against.
    ''' </summary>
    Public ReadOnly Property StartupType As Unique.DTO.Table.ServiceManagerLogging.StartupType
        Get
            Return CType(Config.StartupType, Unique.DTO.Table.ServiceManagerLogging.StartupType)
        End Get
    End Property

End Class
End Namespace
