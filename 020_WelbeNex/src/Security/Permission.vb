' The CRUD kinds that PrivWrapper.HasPermission maps to action suffixes such as INSERT or SELECT.
Namespace Security
Public Enum Permission As Integer
    Create = 0
    Read = 1
    Update = 2
    Delete = 3
End Enum
End Namespace
