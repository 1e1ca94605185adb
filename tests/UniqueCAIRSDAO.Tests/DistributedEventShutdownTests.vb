Imports System.Reflection
Imports System.Threading
Imports Unique.Utilities

''' <summary>
''' The server's push-event listener at system shutdown: every session still waiting for events
''' (Maintenance.ServerSideEventMonitor) returns with Shutdown.
''' </summary>
Public Class DistributedEventShutdownTests

    <Fact>
    Public Sub ShutdownReleasesEverySessionWaitingForEvents()
        Dim manager As DistributedEventServerSideManager = DistributedEventServerSideManager.SharedInstance
        Dim states As List(Of ModelState) = Enumerable.Range(0, 2).Select(Function(i) New ModelState("Maintenance.ServerSideEventMonitor") With {.SessionGuid = Guid.NewGuid}).ToList
        Dim waits As List(Of Task) = states.Select(Function(s) Task.Run(Sub() manager.WaitForEvent(s, New Unique.CAIRS.Common.Privileges With {.CoreUser = New Unique.Framework.Security.Model.UserPrivileges With {.UserGUID = Guid.NewGuid}}))).ToList
        Dim waiting = DirectCast(GetType(DistributedEventServerSideManager).GetProperty("SessionEventStateLookup", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(manager), IDictionary)
        Assert.True(SpinWait.SpinUntil(Function() waiting.Count = 2, 5000))
        Thread.Sleep(500)

        Try
            GetType(DistributedEventServerSideManager).GetMethod("OnSystemShutdown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(manager, {Nothing, EventArgs.Empty})
        Finally
            ' The consumer thread ends even when the shutdown failed, so that the test run can end.
            GetType(DistributedEventServerSideManager).GetMethod("DoWakeUpConsumer", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(manager, Nothing)
        End Try

        Assert.True(Task.WaitAll(waits.ToArray, 5000))
        Assert.All(states, Sub(s) Assert.Equal(DistributedEvents.ReturnType.Shutdown, s.HashTable("DistributedEvent.ReturnType")))
    End Sub
End Class
