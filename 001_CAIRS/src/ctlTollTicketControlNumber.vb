Imports Unique.Utilities

Public Class ctlTollTicketControlNumber

	''' <summary>
	''' Raised only after a successful Validate click or VIP lookup, never by LoadControlNumber.
	''' </summary>
	Public Event ControlNumberValidated(ByVal sender As Object, ByVal e As System.EventArgs)

	Dim m_ControlNumberIsValid As Boolean = False 'used to insure that the ControlNumber entered is validated
	Dim mControlNumber As New Unique.CAIRS.Core.Business.TollTickets.ControlNumber

	Public Sub New()
		InitializeComponent()
	End Sub

  Public ReadOnly Property ControlNumber() As String
    Get
      Return txtControlNumber.Text
    End Get
  End Property

  ''' <summary>
  ''' Reads the business object's Validated flag, not the local field above.
  ''' </summary>
  Public ReadOnly Property ControlNumberIsValid() As Boolean
    Get
      Return mControlNumber.Validated
    End Get
  End Property

  Dim m_TCOGuid As System.Guid
  Public ReadOnly Property TCOGuid() As System.Guid
    Get
      Return m_TCOGuid
    End Get
  End Property


  Private Sub btnValidate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnValidate.Click
		' Empty text skips validation entirely, so nothing is locked and no message shows.
		' Whitespace-only text still goes to Validate.
		If txtControlNumber.TextLength = 0 Then
			Exit Sub
		End If

		Dim valuesResult As Unique.CAIRS.Core.Business.TollTickets.ControlNumber.ValidateValues = CheckAndLockControlNumber()
		' Any nonblank error message means the number was rejected, and the GUID, label and lock
		' stay unchanged.
		If valuesResult.ValidationErrorMessage.Trim <> String.Empty Then
			DisplayMessage.ShowMessage(valuesResult.ValidationErrorMessage, MsgBoxStyle.OkOnly, Nothing)
			Exit Sub
		Else
			' Set before the event is raised so handlers can read TCOGuid.
			m_TCOGuid = valuesResult.TCOGuid
      SetTCOGroupNameLabel(valuesResult.TCOGroupName)
			SetControlNumberControlsToValid(sender, e)
		End If

  End Sub

	Private Function CheckAndLockControlNumber() As Unique.CAIRS.Core.Business.TollTickets.ControlNumber.ValidateValues
    Return mControlNumber.Validate(txtControlNumber.Text)
  End Function

  Friend Function GetVIPControlNumber() As Boolean
		Dim valuesResult As Unique.CAIRS.Core.Business.TollTickets.ControlNumber.ValidateValues = mControlNumber.GetVIPControlNumber
		' Only a validated VIP number updates the text box and locks the control.
		If mControlNumber.Validated Then
			txtControlNumber.Text = mControlNumber.ControlNumber.ToString
      SetTCOGroupNameLabel(valuesResult.TCOGroupName)
      SetControlNumberControlsToValid(Nothing, Nothing)
    End If
    Return mControlNumber.Validated
  End Function

  Friend Function GetVIP_TCORow() As DataRow
    'Gets the record of the VIP TCO (done this way because the vip TCO is not accessible from a menu 
    'and also it has to be accessed when calling SetVIPControlNumber) This is probably due to the 
    '"NoSuch" machanism in the TCO's menu
    Return mControlNumber.GetVIP_TCO_Record()
  End Function

  Friend Function AssignControlNumber(ByVal p_TollTicketMainGUID As System.Guid) As Boolean
    Return mControlNumber.AssignControlNumber(p_TollTicketMainGUID)
  End Function


  ''' <summary>
  ''' Shows a stored number as locked without validating it or raising ControlNumberValidated.
  ''' </summary>
  Friend Sub LoadControlNumber(ByVal p_ControlNumber As String, ByVal p_tcoName As String, ByVal p_tcoGUID As System.Guid)
    m_TCOGuid = p_tcoGUID
    mControlNumber.ControlNumber = p_ControlNumber.ToString
    txtControlNumber.Text = mControlNumber.ControlNumber.ToString
    SetTCOGroupNameLabel(p_tcoName)
    DisableControlNumberAndShowAndValid()
  End Sub

  Private Sub SetTCOGroupNameLabel(ByVal TCOGroupName As String)
    ulblTCOGroupName.Text = "TCO Group: " & TCOGroupName
  End Sub

  Friend Sub ChangeControlNumberStatus(ByVal ControlNumberStatus As Unique.DTO.Table.TollTicketControlNumbers.Status, ByVal TTMainGUID As System.Guid)
    'set the control number's status to the passed in value
    mControlNumber.ChangeControlNumber(txtControlNumber.Text, ControlNumberStatus, TTMainGUID)
	End Sub

	Friend Sub ReOpenTollTicket(ByVal ControlNumberStatus As Unique.DTO.Table.TollTicketControlNumbers.Status, ByVal TTMainGuid As Guid)
		mControlNumber.ReopenTollTicket(txtControlNumber.Text, ControlNumberStatus, TTMainGuid)
	End Sub

  Friend Sub DeleteVIPControlNumber()
    'if the control number is set to VIP and we want to set it back to an assigned state, this method is called
    mControlNumber.DeleteVIPControlNumber(txtControlNumber.Text)
  End Sub

  Friend Function GetControlNumberRecord(ByVal ControlNumber As String) As DataRow
    'returns the control number record associated with the passed-in CN
    Return mControlNumber.GetControlNumberRecord(ControlNumber)
	End Function

	''' <summary>
	''' Copies the text into the business object and locks the inputs before raising the event, so
	''' handlers see the final state.
	''' </summary>
	Private Sub SetControlNumberControlsToValid(ByVal sender As Object, ByVal e As System.EventArgs)
		'set control number to record loaded from DB lookup
    mControlNumber.ControlNumber = txtControlNumber.Text

		DisableControlNumberAndShowAndValid()
		RaiseEvent ControlNumberValidated(sender, e)
	End Sub

  ''' <summary>
  ''' Nothing in this control re-enables these, so a validated number cannot be edited here.
  ''' </summary>
  Private Sub DisableControlNumberAndShowAndValid()
    'disable the txt and btn
    txtControlNumber.Enabled = False
    btnValidate.Enabled = False
    'show the user it is valid
    btnValidate.Text = "Valid"
  End Sub

End Class
