' Event-argument types for commands. TransferEventArgs carries a command that is fixed at
' construction. ProgressEventArgs carries the reporting command plus mutable values: percent
' complete, a message, and an InUIThread flag. CommandProcessor forwards only the percent and
' message through its BackgroundWorker, and it ignores arguments flagged as already on the UI
' thread.
Namespace Root.Events

   Public Class TransferEventArgs
      Inherits System.EventArgs

      Public Sub New(p_cmd As Unique.CoreBase.Root.Interfaces.ICommandBase)
         Me.TransferCommand = p_cmd
      End Sub

      ''' <summary>
      ''' The setter is private, so the command is set once, by the constructor.
      ''' </summary>
      Public Property TransferCommand() As Interfaces.ICommandBase
         Get
            Return m_cmd
         End Get
         Private Set(value As Interfaces.ICommandBase)
            m_cmd = value
         End Set
      End Property
      Private m_cmd As Unique.CoreBase.Root.Interfaces.ICommandBase

   End Class
   Public Class ProgressEventArgs
      Inherits System.EventArgs


      Public Sub New(p_cmd As Unique.CoreBase.Root.Interfaces.ICommandBase)
         Me.Command = p_cmd
      End Sub

      Public Property Command() As Interfaces.ICommandBase
         Get
            Return m_cmd
         End Get
         Private Set(value As Interfaces.ICommandBase)
            m_cmd = value
         End Set
      End Property

      ''' <summary>
      ''' When True, CommandProcessor's handler returns without calling ReportProgress, so the
      ''' notification is not relayed again.
      ''' </summary>
      Public Property InUIThread() As Boolean
         Get
            Return m_InUIThread
         End Get
         Set(value As Boolean)
            m_InUIThread = value
         End Set
      End Property


      Private m_cmd As Unique.CoreBase.Root.Interfaces.ICommandBase
      Private m_InUIThread As Boolean

      ''' <summary>
      ''' No range check here; the value is passed as given to BackgroundWorker.ReportProgress.
      ''' </summary>
      Public Property PercentComplete() As Integer
         Get
            Return m_percentComplete
         End Get
         Set(value As Integer)
            m_percentComplete = value
         End Set
      End Property
      Private m_percentComplete As Integer

      ''' <summary>
      ''' Sent as the UserState of the progress report and converted back to a string on the
      ''' receiving side.
      ''' </summary>
      Public Property ProgressMessage() As String
         Get
            Return m_progressMessage
         End Get
         Set(value As String)
            m_progressMessage = value
         End Set
      End Property
      Private m_progressMessage As String

   End Class
End Namespace
