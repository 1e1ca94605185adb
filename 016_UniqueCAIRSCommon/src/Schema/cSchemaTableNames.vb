' The table names that NetworkDeviceConnection, NetworkDevicePort and NetworkDevicePortType
' take for their TblName (the names Unique.DTO and the menus give those tables).
Namespace Schema
    Public NotInheritable Class cSchemaTableNames
        Public Const NetworkDeviceConnection As String = "NetworkDeviceConnection"
        Public Const NetworkDevicePort As String = "NetworkDevicePort"
        Public Const NetworkDevicePortType As String = "NetworkDevicePortType"
    End Class
End Namespace
