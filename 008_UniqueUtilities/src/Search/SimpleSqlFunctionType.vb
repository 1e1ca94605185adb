' Lists None, Month and Year; None is zero, the enum's default.
Namespace Search

Public Enum SimpleSqlFunctionType
   None
   Month
   Year
End Enum

End Namespace
