''' <summary>
''' Holds the assembly version string and a revision number as compile-time constants.
''' </summary>
Public Class Version

    Public Const AssemblyVersion As String = "4.0.14.22409"
    Public Const RevisionNumber As Integer = 1

End Class
