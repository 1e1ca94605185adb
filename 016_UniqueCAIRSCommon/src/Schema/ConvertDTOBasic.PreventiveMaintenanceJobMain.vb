' The row of PreventiveMaintenanceJobMain as it stood before
' Conversions.ConvertPreventiveMaintenanceJobActionTypeField ran: today's columns plus the old
' Preventive_Maintenance_Action (Byte) column that the conversion reads and then drops.
Namespace Global.Unique.DTO.Obsolete.Table.PreventiveMaintenanceJobMain
    <Serializable>
    Public Class ConvertDTOBasic
        Inherits Unique.DTO.Table.PreventiveMaintenanceJobMain.DTOBasic

        Public Const FdPreventiveMaintenanceAction As String = "Preventive_Maintenance_Action"

        <Unique.Utilities.DTO.Reflection.Column(FdPreventiveMaintenanceAction)>
        Public Property PreventiveMaintenanceAction As Byte
    End Class
End Namespace
