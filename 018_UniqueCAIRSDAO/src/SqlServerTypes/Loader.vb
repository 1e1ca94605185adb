Imports System.IO
Imports System.Runtime.InteropServices

Namespace SqlServerTypes
    ''' <summary>
    ''' Loads the native spatial assemblies of the Microsoft.SqlServer.Types library (the helper that
    ''' library places in a project as SqlServerTypes\Loader). They sit in SqlServerTypes\x86 or
    ''' SqlServerTypes\x64 under the application folder; off Windows, or when the folder is missing,
    ''' nothing is loaded and the spatial types fall back to what the runtime provides.
    ''' </summary>
    Public Class Utilities
        <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
        Private Shared Function LoadLibrary(libname As String) As IntPtr
        End Function

        Private Shared ReadOnly s_loadLock As New Object
        Private Shared s_loaded As Boolean

        ''' <summary>Loads the native assemblies once per process; later calls return at once.</summary>
        Public Shared Sub LoadNativeAssembliesIfNeeded(rootApplicationPath As String)
            SyncLock s_loadLock
                If s_loaded Then Return
                s_loaded = True
                If Environment.OSVersion.Platform <> PlatformID.Win32NT Then Return
                Dim nativePath As String = Path.Combine(rootApplicationPath, "SqlServerTypes", If(IntPtr.Size > 4, "x64", "x86"))
                If Not Directory.Exists(nativePath) Then Return
                LoadNativeAssembly(nativePath, "msvcr120.dll")
                LoadNativeAssembly(nativePath, "SqlServerSpatial140.dll")
            End SyncLock
        End Sub

        Private Shared Sub LoadNativeAssembly(nativeBinaryPath As String, assemblyName As String)
            Dim fullPath As String = Path.Combine(nativeBinaryPath, assemblyName)
            If Not File.Exists(fullPath) Then Return
            Dim handle As IntPtr = LoadLibrary(fullPath)
            If handle = IntPtr.Zero Then
                Throw New Exception(String.Format("Error loading {0} (ErrorCode: {1})", assemblyName, Marshal.GetLastWin32Error()))
            End If
        End Sub
    End Class
End Namespace
