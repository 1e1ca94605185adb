' Carries a changed ScriptField to event handlers, plus a writable RevalidateFieldsBelow flag that
' the code raising the event can read back after handlers run.
Namespace JuniorScripts

    Public Class ScriptFieldChangedEventArgs
        Inherits EventArgs

        Private m_scriptField As ScriptField
        ''' <summary>
        ''' Starts True, so the flag stays True unless some handler sets it False.
        ''' </summary>
        Private m_revalidateFieldsBelow As Boolean = True

        Public Sub New(ByVal scriptField As ScriptField)
            m_scriptField = scriptField
        End Sub
        Public ReadOnly Property ScriptField() As ScriptField
            Get
                Return m_scriptField
            End Get
        End Property

        Public Property RevalidateFieldsBelow() As Boolean
            Get
                Return m_revalidateFieldsBelow
            End Get
            Set(ByVal value As Boolean)
                m_revalidateFieldsBelow = value
            End Set
        End Property
    End Class
End Namespace
