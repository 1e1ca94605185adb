' Runs startup hooks once on a background thread, and on shutdown raises an event and ends the
' process if that thread is still running. DoInvokeStartup uses a lock and a flag so only the
' first call starts the thread. The thread scans the assemblies loaded at that moment for concrete
' ISystemStartup types, creates each one with its parameterless constructor and calls OnStartup.
' OnShutdown raises SystemShutdown before it checks the thread.
Imports System.Threading
Imports System.Reflection

Public Class SystemEventsManager

#Region " SystemShutdown "
    Public Shared Event SystemShutdown(ByVal sender As Object, ByVal e As EventArgs)

    Public Shared Sub OnShutdown(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent SystemShutdown(sender, e)
        DoStopStartupThread()
    End Sub
#End Region

#Region " Application Startup "

    'Declare the thread
    Private Shared m_startupThread As Thread

    ' Define lock shared object
    Private Shared m_LockObject As New Object

    ''' <summary>
    ''' Set once and never reset, so later calls do nothing even after startup finishes.
    ''' </summary>
    Private Shared IsStartupInvoked As Boolean = False

    Public Interface ISystemStartup
        Sub OnStartup(ByVal p_isInvokedFromClient As Boolean)
    End Interface

    Public Shared Sub DoInvokeStartup(p_isInvokedFromClient As Boolean)
        SyncLock m_LockObject
            If IsStartupInvoked = False Then
                IsStartupInvoked = True
                m_startupThread = New Thread(Sub() DoInvokeStartup_Async(p_isInvokedFromClient))
                m_startupThread.Start()
            End If
        End SyncLock
    End Sub

    Private Shared Sub DoInvokeStartup_Async(p_isInvokedFromClient As Boolean)

        Dim t As Type
        t = GetType(ISystemStartup)

        Dim assemblies() As Assembly
        assemblies = AppDomain.CurrentDomain.GetAssemblies

        For Each item In assemblies
            Try
                Dim types() As Type
                types = item.GetTypes

                For Each ttype In types
                    ' IsAbstract is also true for interfaces, so ISystemStartup itself is skipped.
                    If t.IsAssignableFrom(ttype) AndAlso ttype.IsAbstract = False Then
                        Dim splemChild As ISystemStartup
                        splemChild = CType(Activator.CreateInstance(ttype), ISystemStartup)
                        splemChild.OnStartup(p_isInvokedFromClient)
                    End If
                Next
            Catch ex As System.Reflection.ReflectionTypeLoadException
                'Keep going
            End Try
        Next


    End Sub

    Private Shared Sub DoStopStartupThread()

        If m_startupThread Is Nothing Then Exit Sub

        If m_startupThread.IsAlive Then
            ' Kills the whole current process, ending every running hook at once.
            Process.GetCurrentProcess.Kill()
        End If
    End Sub

#End Region


End Class
