' Polls the server for the status of one switch request until the status leaves NotExecuted or
' InProcess, or 120 seconds pass. The message, the code and the polling status go into Shared
' fields, so every instance and every reader sees the results of the most recent poll. The
' constructor resets the polling status to Initialized, CheckSwitchResponse runs the loop, and the
' Shared read-only properties expose the results. GetCustomMessageForSwitchCode turns a code into
' a message from the settings.
Imports Unique.DTO.Table
Imports Unique.Utilities

Public Class SwitchResponse
    Private m_strSwitchRequestID As String
    Private m_blUseWebService As Boolean
    ''' <summary>
    ''' Pause between polls, in milliseconds, as Thread.Sleep expects.
    ''' </summary>
    Public Const SWITCH_RESPONSE_THREAD_DELAY As Int32 = 1000
    ''' <summary>
    ''' The limit is checked before each request, so a slow request can end after it has passed.
    ''' </summary>
    Private Const SWITCH_RESPONSE_THREAD_TIME_OUT_SECONDS As Int32 = 120
    Public Enum SwitchThreadStatus
        Initialized
        Running
        TimeOut
        Finished
    End Enum

    Public Shared ReadOnly Property SwitchResponse As String
        Get
            Return m_strSwitchResponse
        End Get
    End Property
    Private Shared m_strSwitchResponse As String

    Public Shared ReadOnly Property SwitchResponseCode As Unique.DTO.Table.SwitchRequest.ProcessStatus
        Get
            Return m_strSwitchResponseCode
        End Get
    End Property
    Private Shared m_strSwitchResponseCode As Unique.DTO.Table.SwitchRequest.ProcessStatus

    Public Shared ReadOnly Property SwitchResponseThreadStatus As SwitchThreadStatus
        Get
            Return m_strSwitchResponseThreadStatus
        End Get
    End Property
    Private Shared m_strSwitchResponseThreadStatus As SwitchThreadStatus

    Public Sub New(ByVal p_strSwitchRequestID As String, ByVal p_blUseWebService As Boolean)
        m_strSwitchRequestID = p_strSwitchRequestID

        m_blUseWebService = p_blUseWebService

        ' The status field is Shared, so building a new instance also resets the status that
        ' readers of any earlier instance see.
        m_strSwitchResponseThreadStatus = SwitchThreadStatus.Initialized
    End Sub

    Public Sub CheckSwitchResponse()
        Dim serializeHelper As New Serialize
        Dim startTime As DateTime
        Dim timeElapsedSeconds As Decimal
        Dim model As ModelState

        m_strSwitchResponseThreadStatus = SwitchThreadStatus.Running

        startTime = DateTime.Now

        While True
            timeElapsedSeconds = (DateTime.Now - startTime).TotalSeconds

            If timeElapsedSeconds >= SWITCH_RESPONSE_THREAD_TIME_OUT_SECONDS Then
                m_strSwitchResponseThreadStatus = SwitchThreadStatus.TimeOut
                Exit While
            End If

            ' A fresh model on each pass keeps the HashTable empty, because Add throws when the
            ' "RequestId" key already exists.
            model = New ModelState("SwitchRequest.UPDATE.StatusCheck")
            model.LogAction = False
            model.HashTable.Add("RequestId", m_strSwitchRequestID)

            ClientFacadeController.PerformAction(model, m_blUseWebService)

            ' PerformAction fills these entries, and their values are converted late-bound into
            ' the Shared fields.
            m_strSwitchResponse = model.HashTable("StatusMsg")
            m_strSwitchResponseCode = model.HashTable("StatusCode")

            ' Only these two codes keep polling. Any other code, such as Completed or Failed, ends
            ' the loop with the last message and code kept.
            If (m_strSwitchResponseCode = SwitchRequest.ProcessStatus.NotExecuted _
                OrElse m_strSwitchResponseCode = SwitchRequest.ProcessStatus.InProcess) Then
                Threading.Thread.Sleep(SWITCH_RESPONSE_THREAD_DELAY)
                Continue While
            Else 'ERROR 

                Exit While
            End If
        End While

        ' Only Running becomes Finished, so a TimeOut set inside the loop is preserved.
        If (m_strSwitchResponseThreadStatus = SwitchThreadStatus.Running) Then
            m_strSwitchResponseThreadStatus = SwitchThreadStatus.Finished
        End If
    End Sub

    Public Shared Function GetCustomMessageForSwitchCode(ByVal p_inputSwitchResponseCode As Unique.DTO.Table.SwitchRequest.ProcessStatus) As String
        Dim strMessageToReturn As String

        'We need to give a custom message if a responseCode is found. Otherwise WebService return a 'COMPLETED' OR 'ERROR' MESSAGE'
        Select Case p_inputSwitchResponseCode
            Case SwitchRequest.ProcessStatus.CANCELLED
                strMessageToReturn = My.Settings.SwitchRequestCancelled
            Case SwitchRequest.ProcessStatus.Completed
                strMessageToReturn = My.Settings.SwitchRequestCompleted
            Case SwitchRequest.ProcessStatus.CompletedWithWarnings
                strMessageToReturn = My.Settings.SwitchRequestCompletedWithWarnings
            Case SwitchRequest.ProcessStatus.Failed
                strMessageToReturn = My.Settings.SwitchRequestFailed
            Case SwitchRequest.ProcessStatus.InProcess
                strMessageToReturn = My.Settings.SwitchRequestInProcess
            Case SwitchRequest.ProcessStatus.NotExecuted
                strMessageToReturn = My.Settings.SwitchRequestNotExecuted
            Case SwitchRequest.ProcessStatus.NotFound
                strMessageToReturn = My.Settings.SwitchRequestNotFound
            Case SwitchRequest.ProcessStatus.UNATTENDED
                strMessageToReturn = My.Settings.SwitchRequestUnattended
            ' Any code without a case returns Nothing, so the caller gets no custom message.
            Case Else
                strMessageToReturn = Nothing
        End Select

        Return strMessageToReturn
    End Function

End Class
