' Publishes two length constants, NameLength 200 and IDLength 255, for shared use.
Namespace Schema
Public Class CALTETIXConst

    Public Const NameLength As Integer = 200
    Public Const IDLength As Integer = 255

End Class
End Namespace
