' Defines the exception the assertion helpers throw, prefixing any given message with a fixed
' failure sentence.
Imports Unique.CoreBase.Exceptions

Namespace Testing
Public Class TestFailedException
    Inherits WelbeNexException

    Public Sub New()
        MyBase.New("The test has failed.")
    End Sub
    Public Sub New(ByVal testInfo As String)
        MyBase.New("The test has failed due to the following error:  " & testInfo)
    End Sub
End Class
End Namespace
