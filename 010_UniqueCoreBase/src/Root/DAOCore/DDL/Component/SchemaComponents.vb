' Plain data holders that describe a database file group and the physical files assigned to it.
Namespace Root.DAOCore.DDL.Component

  Public Class FileGroup
    Public Name As String
    Public TotalFiles As Byte
    Public IsDefaultGroup As Boolean
  End Class

  Public Class DatabaseFile
    Public Name As String
    Public FileGroupName As String
    Public PhysicalName As String
    Public AutoGrowthSetting As Integer
  End Class
End Namespace
