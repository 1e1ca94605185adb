' Produces the next unused circuit name from a stored naming template. The constructor loads the
' template row by GUID. GetCircuitName builds candidates of prefix, zero-padded number and
' optional suffix, and checks each against existing circuits until one is free. The number reached
' is kept in m_NumberUsed and saved back into the template, so the next template load starts after
' it.
Imports Unique.CAIRS.Common.Schema

Public Class AutoCircuitName
	Private m_templateGUID As Guid
	Private m_CircuitNameTemplate As DataRow
	Private m_NumberUsed As Integer
	Private m_ds As DataSet
	Private m_dt As DataTable
	''' <summary>
	''' Loads the template through the CircuitNameTemplate.SELECT action. A transfer failure is
	''' rethrown as a UniqueException with its own message, and a missing row also throws, so a
	''' constructed instance always has m_CircuitNameTemplate set.
	''' </summary>
	Public Sub New(ByVal TemplateGUID As Guid)
		m_templateGUID = TemplateGUID

		Dim cairsAction As New Unique.Utilities.ModelState("CircuitNameTemplate.SELECT")
		cairsAction.HashTable.Add("GUID", m_templateGUID)
		Try
			WinController.TransferControl(cairsAction)
		Catch ex As Exception
			Throw New Unique.Utilities.UniqueException("Error trying to load circuit naming template, contact system administrator.")
		End Try
		m_ds = CType(cairsAction.HashTable("DataSet"), DataSet)
		m_dt = m_ds.Tables(0)
		If m_dt.Rows.Count < 1 Then
			Throw New Unique.Utilities.UniqueException("Circuit naming template not found, contact system administrator.")
		End If
		m_CircuitNameTemplate = m_dt.Rows(0)
	End Sub
	Public Function GetCircuitName() As String
		Dim trialName As String = ""

		' NameAvailable returns False for the empty string, so this branch always runs and a name
		' always comes from BuildTrialName.
		If Not NameAvailable(trialName) Then
			trialName = BuildTrialName()
			If trialName = "" Then Return ""
		End If
		' Column index 6 of the template row receives the last number tried. Saving the whole
		' dataset persists it, even when the caller never uses the name.
		m_CircuitNameTemplate.Item(6) = m_NumberUsed
		Dim cairsAction As New Unique.Utilities.ModelState("CircuitNameTemplate.UPDATE")
		cairsAction.HashTable.Add("DataSet", m_ds)
		WinController.TransferControl(cairsAction)

		Return trialName
	End Function
	Private Function BuildTrialName() As String
		Dim temp As New CircuitNameTemplate
		Dim bNameFound As Boolean = False
		Dim trialName As String = ""
		' The pad width is the digit count of the NumberLength value, not the value itself. For
		' example, 500 gives width 3, so numbers run 001, 002 and so on.
		Dim numberLength As Integer = Len(CStr(m_CircuitNameTemplate(temp.Fn(CircuitNameTemplate.Fields.NumberLength, False))))
		m_NumberUsed = CType(m_CircuitNameTemplate(temp.Fn(CircuitNameTemplate.Fields.NumberUsed, False)), Integer)

		While Not bNameFound
			m_NumberUsed += 1
			trialName = CStr(m_CircuitNameTemplate(temp.Fn(CircuitNameTemplate.Fields.Prefix, False)))

			' The NumberLength value is also the highest number allowed. With 500, trying 501
			' shows the message and returns an empty name, which GetCircuitName passes on without
			' saving.
			If m_NumberUsed > CType(m_CircuitNameTemplate(temp.Fn(CircuitNameTemplate.Fields.NumberLength, False)), Integer) Then
				DisplayMessage.ShowMessage("All permitted circuit names with this template have been used.  Try another template.", MsgBoxStyle.OkOnly, Nothing)
				Return ""
			End If
			trialName = trialName & CStr(m_NumberUsed).PadLeft(numberLength, "0"C)
			If m_CircuitNameTemplate(temp.Fn(CircuitNameTemplate.Fields.Suffix, False)).ToString > "" Then
				trialName = trialName & CStr(m_CircuitNameTemplate(temp.Fn(CircuitNameTemplate.Fields.Suffix, False)).ToString)
			End If

			' Each candidate costs one database lookup. The loop keeps advancing the number past
			' taken names until one is free or the limit is reached.
			bNameFound = NameAvailable(trialName)
		End While

		Return trialName
	End Function
	''' <summary>
	''' A name is available when the Circuit.SELECT.ByName lookup returns no rows in its first
	''' table.
	''' </summary>
	Public Function NameAvailable(ByVal CircuitName As String) As Boolean
		If CircuitName = "" Then Return False
		Dim cairsAction As Unique.Utilities.ModelState
		cairsAction = New Unique.Utilities.ModelState("Circuit.SELECT.ByName")
		cairsAction.HashTable.Add("Name", CircuitName)
		WinController.TransferControl(cairsAction)

		Dim ds As DataSet = CType(cairsAction.HashTable("DataSet"), DataSet)
		Dim dt As DataTable = ds.Tables(0)
		If dt.Rows.Count < 1 Then
			Return True
		Else
			Return False
		End If
	End Function
End Class
