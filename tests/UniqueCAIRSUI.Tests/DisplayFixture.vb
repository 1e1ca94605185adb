Imports System.Diagnostics
Imports System.Threading

''' <summary>
''' WinForms under Mono needs an X display: when none is set, an Xvfb screen is started for the
''' tests and stopped after them.
''' </summary>
Public NotInheritable Class DisplayFixture
    Implements IDisposable

    Private ReadOnly m_xvfb As Process

    Public Sub New()
        If Type.GetType("Mono.Runtime") Is Nothing OrElse Not String.IsNullOrEmpty(Environment.GetEnvironmentVariable("DISPLAY")) Then Return
        Dim display As String = ":" & (190 + Process.GetCurrentProcess().Id Mod 100).ToString()
        m_xvfb = Process.Start(New ProcessStartInfo("Xvfb", display & " -screen 0 1280x1024x24 -nolisten tcp") With {.UseShellExecute = False, .RedirectStandardError = True})
        Thread.Sleep(1000)
        Environment.SetEnvironmentVariable("DISPLAY", display)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        If m_xvfb IsNot Nothing AndAlso Not m_xvfb.HasExited Then
            m_xvfb.Kill()
            m_xvfb.WaitForExit(5000)
        End If
    End Sub
End Class

<CollectionDefinition("WinForms")>
Public Class WinFormsCollection
    Implements ICollectionFixture(Of DisplayFixture)
End Class
