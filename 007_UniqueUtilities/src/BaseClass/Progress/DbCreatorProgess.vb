' Two IProgressMessage implementations pass progress text to listeners. Each update first stores
' the message and then raises ProgressMessageChanged with a MessageEventArgs carrying the same
' text, so handlers that read CurrentMessage already see the new value. ProgressMessage keeps the
' text in its own field, while DbCreatorProgress reads and writes it through
' dbCreatorMessages.GeneralMessage. Callers set CurrentRecord first and then call
' UpdateStandardMessage to publish a message built from the count.
Namespace BaseClass.Progress
''' <summary>
''' Carries the message text for the event; the text is fixed at construction.
''' </summary>
Public Class MessageEventArgs
	Inherits System.EventArgs

	Private m_message As String

	Public Sub New(ByVal p_message As String)
		m_message = p_message
	End Sub

	Public ReadOnly Property Message() As String
		Get
			Return m_message
		End Get
	End Property
End Class



Public Class ProgressMessage
	Implements IProgressMessage

	Public Event ProgressMessageChanged(ByVal sender As Object, ByVal e As MessageEventArgs) Implements IProgressMessage.ProgressMessageChanged

	Public Sub UpdateProgressMessage(ByVal newMessage As String) Implements IProgressMessage.UpdateProgressMessage
		Me.m_currentMessage = newMessage
		RaiseEvent ProgressMessageChanged(Me, New MessageEventArgs(newMessage))
	End Sub

	Private m_currentMessage As String
	Public ReadOnly Property CurrentMessage() As String Implements IProgressMessage.CurrentMessage
		Get
			Return m_currentMessage
		End Get
	End Property

	Private m_currentRecord As Integer
	Public Property CurrentRecord() As Integer Implements IProgressMessage.CurrentRecord
		Get
			Return m_currentRecord
		End Get
		Set(ByVal value As Integer)
			m_currentRecord = value
		End Set
	End Property

	''' <summary>
	''' Joins the prefix, a fixed separator and CurrentRecord; for example, prefix "Import" with
	''' CurrentRecord 42 gives "Import - Total records processed:  42", with two spaces before the
	''' count.
	''' </summary>
	Public Sub UpdateStandardMessage(ByVal messagePrefix As String) Implements IProgressMessage.UpdateStandardMessage
		Me.UpdateProgressMessage(messagePrefix & " - Total records processed:  " & CurrentRecord.ToString)
	End Sub

End Class


Public Class DbCreatorProgress
	Implements IProgressMessage

	''' <summary>
	''' Has no backing field of its own; it returns whatever dbCreatorMessages.GeneralMessage
	''' currently holds, which UpdateProgressMessage writes.
	''' </summary>
	Public ReadOnly Property CurrentMessage() As String Implements IProgressMessage.CurrentMessage
		Get
			CurrentMessage = dbCreatorMessages.GeneralMessage
		End Get
	End Property

	Public Event ProgressMessageChanged(ByVal sender As Object, ByVal e As MessageEventArgs) Implements IProgressMessage.ProgressMessageChanged

	Public Sub UpdateProgressMessage(ByVal newMessage As String) Implements IProgressMessage.UpdateProgressMessage
		dbCreatorMessages.GeneralMessage = newMessage
		RaiseEvent ProgressMessageChanged(Me, New MessageEventArgs(newMessage))
	End Sub

	Private m_currentRecord As Integer
	Public Property CurrentRecord() As Integer Implements IProgressMessage.CurrentRecord
		Get
			Return m_currentRecord
		End Get
		Set(ByVal value As Integer)
			m_currentRecord = value
		End Set
	End Property

	Public Sub UpdateStandardMessage(ByVal messagePrefix As String) Implements IProgressMessage.UpdateStandardMessage
		Me.UpdateProgressMessage(messagePrefix & " - Total records processed:  " & CurrentRecord.ToString)
	End Sub

End Class
End Namespace
