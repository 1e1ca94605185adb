' Polls a switch request's processing status through WinController until it reaches a final state
' or the user cancels, then closes the form. ShowProgress runs the loop on the calling thread, and
' btnCancel_Click only sets the IsCancelled flag that the loop reads at the top of each pass.
' Success ends true for Completed or IsValidated and false otherwise, with a message box for
' Failed and Cancelled.
Imports Unique
Imports Unique.Utilities
Imports System.Threading

Public Class FrmSwitchProgress

    Private m_success As Boolean
    Private m_cancelled As Boolean


    ''' <summary>
    ''' Advances the bar by 10 and wraps: from 90 it reaches 100 and is reset to 0, so the bar
    ''' cycles instead of stopping full.
    ''' </summary>
    Private Sub SetupProgress()
        Dim iStep As Integer = 10
        upBar.Value += iStep

        If upBar.Value = 100 Then
            upBar.Value = 0
        End If

    End Sub
    Private Sub PerformStep()
        upBar.PerformStep()
    End Sub

    Public Sub ShowProgress(ByVal requestID As Guid, ByVal statusCheck As DTO.Table.SwitchRequest.ProcessStatus, _
                         ByVal statusMsg As String, ByVal callingForm As Form)

        Dim tryAgain As Boolean

        tryAgain = True

        While tryAgain

            If IsCancelled Then
                ' Asks the controller to cancel the request identified by RequestId and ends
                ' polling with Success false.
                Dim winState As New ModelState("SwitchRequest.UPDATE.CANCEL")
                winState.HashTable.Add("RequestId", requestID)
                WinController.TransferControl(winState)
                m_success = False
                tryAgain = False
                Exit While
            End If

            m_success = True
            tryAgain = True

            Dim winState1 As New ModelState("SwitchRequest.UPDATE.StatusCheck")
            winState1.LogAction = False
            winState1.HashTable.Add("RequestId", requestID)
            WinController.TransferControl(winState1)
            ' The status action returns its results in the same hashtable the request id was
            ' placed in.
            statusCheck = winState1.HashTable("StatusCode")
            statusMsg = winState1.HashTable("StatusMsg")

            Select Case statusCheck
                Case DTO.Table.SwitchRequest.ProcessStatus.Completed
                    m_success = True
                    tryAgain = False
                    Exit While
                Case DTO.Table.SwitchRequest.ProcessStatus.IsValidated
                    m_success = True
                    tryAgain = False
                    Exit While
                Case DTO.Table.SwitchRequest.ProcessStatus.Failed

                    m_success = False
                    tryAgain = False
                    ' Reuses winState1 under the error-check key, so RequestId is still in its
                    ' hashtable and ErrorMsg comes back in it.
                    winState1.ActionKey = "SwitchRequest.UPDATE.ErrorCheck"
                    WinController.TransferControl(winState1)

                    Dim errMsg As String = winState1.HashTable("ErrorMsg").ToString
                    Dim warning As String = "The script failed.  Below is the message from Wopr: " + vbNewLine + vbNewLine + errMsg
                    DisplayMessage.Show(warning, "WOPR Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    Exit While
                Case DTO.Table.SwitchRequest.ProcessStatus.Cancelled

                    m_success = False
                    tryAgain = False
                    winState1.ActionKey = "SwitchRequest.UPDATE.ErrorCheck"
                    WinController.TransferControl(winState1)

                    Dim errMsg As String = winState1.HashTable("ErrorMsg").ToString
                    Dim warning As String = "The script was cancelled. Below is the message from Wopr: " + vbNewLine + vbNewLine + errMsg
                    DisplayMessage.Show(warning, "WOPR Message", MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit While
                Case DTO.Table.SwitchRequest.ProcessStatus.Queued

                    m_success = False
                    tryAgain = False
                    Exit While
                Case Else
                    ' Waits one second between polls; DoEvents lets the form repaint and handle
                    ' btnCancel clicks while this loop holds the UI thread, which is how
                    ' IsCancelled can become true mid-loop.
                    Thread.Sleep(1000)
                    Application.DoEvents()

            End Select

        End While

        Me.Close()
        MyBase.Dispose()
    End Sub
    Property Success() As Boolean
        Get
            Return m_success
        End Get
        Set(ByVal value As Boolean)
            m_success = value
        End Set
    End Property
    Property IsCancelled() As Boolean
        Get
            Return m_cancelled
        End Get
        Set(ByVal value As Boolean)
            m_cancelled = value
        End Set
    End Property

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' The loop in ShowProgress sees this flag at the start of its next pass, up to about a
        ' second later.
        IsCancelled = True

    End Sub
End Class
