Imports System.Threading
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Framework.Testing

Public Class TestingFramework
    Inherits DAOBase

    Dim Shared m_actionClass As Common.Actions.TestingFramework

    ''' <summary>
    ''' Shared across all instances and requests. It holds only the most recent progress event,
    ''' and a newer event overwrites an older one.
    ''' </summary>
    Private Shared QueryTestEventArgs As QueryTestEventArgs

    Private Shared m_LockObject As Object
    Shared Sub New()
        m_LockObject = New Object()
    End Sub

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Overloads Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.TestingFramework

        Dim temp As New DAOBaseHelper(m_actionClass, "Testing")

        Return temp
    End Function


    ''' <summary>
    ''' This method should handle each custom ActionKey for this DAO
    ''' </summary>
    ''' <param name="p_modelState"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "TestingFramework.SELECT.CheckProgress"
                DoCheckProgress(p_modelState)
            Case Else
                ' Handle other (normal) CRUD operations
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
        Dim instance As Framework.Testing.TestingFramework = New Framework.Testing.TestingFramework()
        ' Runs on whichever thread raises the event. It stores the arguments and wakes every
        ' caller waiting in DoCheckProgress.
        AddHandler instance.QueryTestProgressChanged, Sub(sender, arg)
                                                          SyncLock m_LockObject
                                                              QueryTestEventArgs = arg
                                                              Monitor.PulseAll(m_LockObject)
                                                          End SyncLock
                                                      End Sub
        instance.Run()
        ' The report is read only after Run returns.
        p_modelState.HashTable.Add("ReturnValue", instance.HtmlReport)
    End Sub


    Private Sub DoCheckProgress(p_modelState As ModelState)
        SyncLock m_LockObject
            ' The wait returns when a progress event is raised after this call began, or after a
            ' minute without one (no run active, or the run has ended), and it then returns the
            ' latest event's arguments.
            Monitor.Wait(m_LockObject, TimeSpan.FromMinutes(1))
            p_modelState.HashTable.Item("ReturnValue") = QueryTestEventArgs
        End SyncLock

    End Sub


End Class
