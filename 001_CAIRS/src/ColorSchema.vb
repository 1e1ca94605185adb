' Finds the StyleLibraries folder next to the application's startup executable. The DirectoryInfo
' is returned only when that folder exists, and any exception gives Nothing.
Imports System.IO
Imports System.Windows.Forms

Public Class ColorSchema

  Public Shared ReadOnly Property StyleLibrariesDirectoryPath As String
    Get
      Return Application.StartupPath & "\StyleLibraries"
    End Get
  End Property

  Public Shared ReadOnly Property StyleLibrariesDirectory As DirectoryInfo
    Get
      Try
      Dim oDirectory As New DirectoryInfo(StyleLibrariesDirectoryPath)
      ' The existence check decides the result, so a missing folder gives Nothing instead of an
      ' object pointing nowhere.
      If (Not oDirectory Is Nothing) AndAlso Directory.Exists(oDirectory.FullName) Then
          Return oDirectory
        Else
          Return Nothing
        End If
      Catch ex As Exception
        Return Nothing
      End Try
    End Get
  End Property

End Class
