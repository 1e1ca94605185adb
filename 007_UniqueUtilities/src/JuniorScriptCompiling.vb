Imports System.Text.RegularExpressions

Public Class JuniorScriptCompilationException
	Inherits Exception

	Sub New(ByVal message As String)
		MyBase.New(message)
	End Sub
End Class

Public Class JuniorScriptCompiling

	' Will compile the specified JuniorScript (as a string array representing
	'  an array of lines) down to a set of steps to be executed.
	'  Will throw an exception if the script is invalid.
	Public Shared Sub CompileScript(ByVal scriptText() As String)

		'  At present, the only checking that can be done at compile time is 
		'     validation of the type of each line. At execution, can check 
		'     steps such as the key specified for indicating which record to
		'     put in the array, etc.

		'  Begin by checking that the lines contain 2 colons
		For count As Integer = 0 To scriptText.Length - 1
			' Indices are zero-based and this loop starts at 0, so every line is checked here.
			' The "::" test matches anywhere in the line.
			If Regex.IsMatch(scriptText(count), "::") Then
				' This is a substring test, so any line containing one of these words passes.
				If Not Regex.IsMatch(scriptText(count), "TRIGGER|NOTE|CODE|END") Then
					Throw New JuniorScriptCompilationException(String.Format("An invalid line type has been specified on line {0}. Only TRIGGER, NOTE, CODE, or END are value", count))
				End If
			Else
				Throw New JuniorScriptCompilationException(String.Format("Line {0} does not begin with '::'.", count))
			End If
		Next

		' Check that trigger lines have the proper format.
		For count As Integer = 0 To scriptText.Length - 1
			If Regex.IsMatch(scriptText(count), "^\s*::\s*TRIGGER\b") Then
				' Accepted examples: <<*Status*>>='Open' and <<*Status*>>!'Closed'.
				If Not Regex.IsMatch(scriptText(count), "<<\*[\w_.\-]+\*>>(=|!)'[\w_.\-]+'") Then
					Throw New JuniorScriptCompilationException(String.Format("Invalid format on 'TRIGGER' on line {0}.", count))
				End If
			End If
		Next

		' Confirm that the number of triggers matches the number of ends
		Dim triggercount As Integer = 0
		Dim endcount As Integer = 0
		For Each line As String In scriptText
			' Because of ElseIf, a line containing both words counts only as a TRIGGER. Only the
			' totals are compared, not the order or nesting.
			If Regex.IsMatch(line, "^\s*::\s*TRIGGER\b") Then
				triggercount += 1
			ElseIf Regex.IsMatch(line, "^\s*::\s*END\b") Then
				endcount += 1
			End If
		Next
		If triggercount > endcount Then
			Throw New JuniorScriptCompilationException("There is a 'TRIGGER' without an 'END'.")
		ElseIf triggercount < endcount Then
			Throw New JuniorScriptCompilationException("There is an 'END' without a 'TRIGGER'.")
		End If

	End Sub

End Class
