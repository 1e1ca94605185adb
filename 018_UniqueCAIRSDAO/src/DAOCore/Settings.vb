' Shared memory cache and user privileges read by the core builders.
Imports Unique.CAIRS.Common

Namespace DAOCore
  Friend Class Settings
    Public Shared Property Memory As CAIRSCore.MemoryCache
    Public Shared Property UserPrivileges As Common.Privileges
  End Class 'Settings
End Namespace
