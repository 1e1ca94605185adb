''' <summary>
''' Reopens a voided or closed toll ticket by delegation: the shared Settings gives the base helper
''' the TollTicketControlNumbers schema and display, and DoUpdate passes the model state and the
''' user's privileges to the status-change method of a new TollTicketControlNumbers object.
''' </summary>
Public Class ReopenTollTicket
	Inherits DAOBase


#Region " Settings "

	Shared m_actionClass As Common.Actions.ReopenTollTicket

	Private Shared Function Settings() As DAOBase.DAOBaseHelper
		m_actionClass = New Common.Actions.ReopenTollTicket
		Dim helper As New DAOBase.DAOBaseHelper(m_actionClass, "Reopen a toll ticket after voided or closed")
		helper.SourceSchema = New Common.Schema.TollTicketControlNumbers
		helper.Displays.InsertUpdate = "TollTicketControlNumbers.InsertUpdate"
		Return helper
	End Function

#End Region

	Public Sub New()
		MyBase.New(Settings())
	End Sub

#Region " Protected Overrides "


	Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
		Dim t As New TollTicketControlNumbers
		t.Do_ChangeControlNumberStatus_CallFromAnotherClass(p_modelState, m_UserPrivs)

	End Sub


#End Region

End Class
