' Reacts when the base form finishes loading, creating or saving a content item by tidying the
' main window for it. Each finished handler runs only while App.IsAppReady is false. It freezes
' MainForm's window updates, switches the navigation panel to group 0 when the item's handler is a
' ProjectContentHandler, clears messages, then unlocks MainForm. When the event arrives off
' MainForm's thread, every MainForm call goes through Invoke, so the same steps work from any
' thread.
Imports System.Windows.Forms
Imports Infragistics.Win
Imports Newtonsoft.Json
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.SimpleSerializer
Imports Unique.CAIRS.Common.XmlContentHandler
Imports Unique.CAIRS.ClientFacade.UI
Imports Unique.CAIRS.ClientFacade.UI.CoreUI
Imports Unique.CAIRS.ClientFacade.UI.Excel
Imports Unique.CoreBase
Imports Unique.UtilityBase
Imports Unique.Utilities.FileUtilities
Imports Unique.Utilities.ObjectUtilities
Imports Unique.Utilities.StringUtils
Imports WindowsServiceController

Partial Public Class LORVEBEX
    ''' <summary>
    ''' Does nothing; the load work happens in the finished handler below.
    ''' </summary>
    Private Sub UTITBHPIndustry2016_LoadHandler(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.LoadHandler

    End Sub


    Private Sub UTITBHPIndustry2016_LoadFinishedHandler(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.LoadFinishedHandler
        ' Load completion is further limited to non-anonymous users, and the sender is
        ' type-checked before the cast, unlike in the new and save handlers.
        If Not App.IsAppReady AndAlso Not App.CurrentUser.IsAnonymous Then

            If Not eventSender Is Nothing AndAlso TypeOf eventSender Is XmlContentHandlerUI Then

                If CType(eventSender, XmlContentHandlerUI).XmlContentHandler IsNot Nothing Then
                    ' InvokeRequired is true on a thread other than MainForm's, so the call is
                    ' marshalled with Invoke, which waits for it to finish; this keeps the lock
                    ' ahead of the later steps.
                    If Not MainForm.InvokeRequired Then
                        MainForm.LockWindowUpdate()
                    Else
                        MainForm.Invoke(New EmptyInvoker(AddressOf MainForm.LockWindowUpdate), Nothing)
                    End If

                    If TypeOf CType(eventSender, XmlContentHandlerUI).XmlContentHandler Is ProjectContentHandler Then
                        If Not MainForm.InvokeRequired Then
                            MainForm.navPanel.ActivateGroup(0)
                        Else
                            ' In the cross-thread branch, group 0 is passed as the single Invoke
                            ' argument, so both branches activate the same group.
                            MainForm.Invoke(New EmptyInvoker(AddressOf MainForm.navPanel.ActivateGroup), New Object() {0})
                        End If
                    End If

                    ' Runs between the lock and the unlock, inside the frozen span.
                    Call ClearMessages()

                    If Not MainForm.InvokeRequired Then
                        ' Pairs with the LockWindowUpdate above; the new and save handlers below
                        ' repeat the same lock, activate, clear, unlock order.
                        MainForm.UnLockWindowUpdate()
                    Else
                        MainForm.Invoke(New EmptyInvoker(AddressOf MainForm.UnLockWindowUpdate), Nothing)
                    End If
                End If
            End If
        End If
    End Sub


    Private Sub UTITBHPIndustry2016_NewFinishedHandler(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.NewFinishedHandler
        If Not App.IsAppReady Then
            ' Cast here without a TypeOf check, so the sender must be an XmlContentHandlerUI; this
            ' handler has no anonymous-user condition.
            If CType(eventSender, XmlContentHandlerUI).XmlContentHandler IsNot Nothing Then
                If Not MainForm.InvokeRequired Then
                    MainForm.LockWindowUpdate()
                Else
                    MainForm.Invoke(New EmptyInvoker(AddressOf MainForm.LockWindowUpdate), Nothing)
                End If

                If TypeOf CType(eventSender, XmlContentHandlerUI).XmlContentHandler Is ProjectContentHandler Then
                    If Not MainForm.InvokeRequired Then
                        MainForm.navPanel.ActivateGroup(0)
                    Else
                        MainForm.Invoke(New EmptyInvoker(AddressOf MainForm.navPanel.ActivateGroup), New Object() {0})
                    End If
                End If

                Call ClearMessages()

                If Not MainForm.InvokeRequired Then
                    MainForm.UnLockWindowUpdate()
                Else
                    MainForm.Invoke(New EmptyInvoker(AddressOf MainForm.UnLockWindowUpdate), Nothing)
                End If
            End If
        End If
    End Sub


    Private Sub UTITBHPIndustry2016_SaveFinishedHandler(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.SaveFinishedHandler
        If Not App.IsAppReady Then
            ' Runs the same steps as the new handler, when saving finishes.
            If CType(eventSender, XmlContentHandlerUI).XmlContentHandler IsNot Nothing Then
                If Not MainForm.InvokeRequired Then
                    MainForm.LockWindowUpdate()
                Else
                    MainForm.Invoke(New EmptyInvoker(AddressOf MainForm.LockWindowUpdate), Nothing)
                End If

                If TypeOf CType(eventSender, XmlContentHandlerUI).XmlContentHandler Is ProjectContentHandler Then
                    If Not MainForm.InvokeRequired Then
                        MainForm.navPanel.ActivateGroup(0)
                    Else
                        MainForm.Invoke(New EmptyInvoker(AddressOf MainForm.navPanel.ActivateGroup), New Object() {0})
                    End If
                End If

                Call ClearMessages()

                If Not MainForm.InvokeRequired Then
                    MainForm.UnLockWindowUpdate()
                Else
                    MainForm.Invoke(New EmptyInvoker(AddressOf MainForm.UnLockWindowUpdate), Nothing)
                End If
            End If
        End If
    End Sub

End Class
