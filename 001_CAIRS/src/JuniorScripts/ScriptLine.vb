' Classifies one raw script line as Note, Trigger, End or Code, testing regexes in a fixed order,
' and keeps the text callers later inspect. Code lines keep only the captured code, padded with a
' space on each side. GetFields pulls field placeholders out of that text, and Equals tests a
' trigger's condition against a value. EndTriggerLineNumber and SelectedTrigger are plain settable
' state that the constructor never fills.
Imports System.Text.RegularExpressions

Namespace JuniorScripts
    Public Class ScriptLine

#Region "Class Members"

        Public Const NOTELINEEXPRESSION As String = "^\s*::\s*NOTE:"
        ''' <summary>
        ''' Example: ":: TRIGGER: &lt;&lt;*Color*&gt;&gt; = 'Red'" gives fieldname "Color", operator
        ''' "=", option "Red"; the opening and closing markers (*, $ or &amp;) need not match.
        ''' </summary>
        Public Const TRIGGERLINEEXPRESSION As String = "^\s*::\s*TRIGGER:\s*\<\<[\*\$&](?<fieldname>[\s\w\.]+)[\*\$&]\>\>\s*(?<operator>[=!])\s*'(?<option>[^']*)'"
        Public Const ENDTRIGGERLINEEXPRESSION As String = "^\s*::\s*END"
        ''' <summary>
        ''' The three alternatives cover lines starting with "++", lines starting with ":: CODE:",
        ''' and any line whose first character is not a colon; an empty line matches none.
        ''' </summary>
        Public Const CODELINEEXPRESSION As String = "(^(\+\+)(?<code>[^:]\s*[-'\w\s\<\>\$\*&\.\;=]*)|(^\s*::\s*CODE:(?<code>\s*[-'\w\s\<\>\$\*&\.\;=]+))|(?<code>^[^:]\s*[-'\w\s\<\>\$\*&\.\;=]*))"

        Private m_endTriggerLineNumber As Integer
        Private m_lineNumber As Integer
        Private m_selectedTrigger As Boolean
        Private m_text As String = String.Empty
        Private m_type As LineType

#End Region

#Region "Class Functions"

        Public Function GetFields() As String()
            ' Same placeholder pattern as the trigger regex without groups, so each result keeps
            ' its delimiters, e.g. "<<$Name$>>".
            Dim fieldsExpression As String = "\<\<[\*\$&][\s\w\.]+[\*\$&]\>\>"

            If Regex.IsMatch(Me.Text, fieldsExpression) Then
                Dim mc As MatchCollection = Regex.Matches(Me.Text, fieldsExpression)
                Dim fields(mc.Count - 1) As String
                For i As Integer = 0 To mc.Count - 1
                    fields(i) = mc(i).Value
                Next
                Return fields
            Else
                Return New String() {}
            End If

        End Function
        ''' <summary>
        ''' "=" tests equality and "!" tests inequality. On a non-trigger line the groups are empty,
        ''' so the else branch returns True for any non-empty value.
        ''' </summary>
        Public Overloads Function Equals(ByVal value As String) As Boolean
            Dim match As Match = Regex.Match(Me.Text, TRIGGERLINEEXPRESSION)
            If match.Groups("operator").Value = "=" Then
                Return value = match.Groups("option").Value
            Else
                Return value <> match.Groups("option").Value
            End If
        End Function

#End Region

#Region "Class Constructor"

        Public Sub New(ByVal lineNumber As Integer, ByVal text As String)
            m_lineNumber = lineNumber

            ' Order matters: a line like " :: NOTE:" starts with a space, which the code regex's
            ' last alternative would also accept.
            If Regex.IsMatch(text, NOTELINEEXPRESSION) Then
                m_type = LineType.Note
            ElseIf Regex.IsMatch(text, TRIGGERLINEEXPRESSION) Then
                m_type = LineType.Trigger
                m_text = text
            ElseIf Regex.IsMatch(text, ENDTRIGGERLINEEXPRESSION) Then
                m_type = LineType.End
                m_text = text
            ElseIf Regex.IsMatch(text, CODELINEEXPRESSION) Then
                m_type = LineType.Code
                Dim match As Match = Regex.Match(text, CODELINEEXPRESSION)
                ' Only the matched span is kept. Example: "++ x = 1" gives "  x = 1 ", and a
                ' character outside the allowed set ends the capture.
                m_text = " " + match.Groups("code").Value + " "
            ElseIf text = "" Then
                m_type = LineType.Code
                m_text = " "
            Else
                ' Reached by lines starting with ':' that carry no recognized keyword.
                Throw New ArgumentException(String.Format("The line '{0}' is not in the expected format. Please contact Contoso Software.", text))
            End If

        End Sub

#End Region

#Region "Class Properties"

        Public Property EndTriggerLineNumber() As Integer
            Get
                Return m_endTriggerLineNumber
            End Get
            Set(ByVal value As Integer)
                m_endTriggerLineNumber = value
            End Set
        End Property

        Public ReadOnly Property LineNumber() As Integer
            Get
                Return m_lineNumber
            End Get
        End Property

        Public Property SelectedTrigger() As Boolean
            Get
                Return m_selectedTrigger
            End Get
            Set(ByVal value As Boolean)
                m_selectedTrigger = value
            End Set
        End Property

        ''' <summary>
        ''' Stays empty for Note lines.
        ''' </summary>
        Public ReadOnly Property Text() As String
            Get
                Return m_text
            End Get
        End Property

        Public ReadOnly Property Type() As LineType
            Get
                Return m_type
            End Get
        End Property

#End Region

    End Class


End Namespace
