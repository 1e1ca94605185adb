Public Class CAIRSPopupForm

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub


    Public Const INSERT_ACTION As String = "Insert"
	Public Const UPDATE_ACTION As String = "Update"
    Protected m_actionKey As String

    Protected Overridable Sub InitForm()

    End Sub

    ''' <summary>
    ''' InitForm runs before ShowDialog so overrides can fill the form first; the call blocks until
    ''' the dialog closes.
    ''' </summary>
    Public Overridable Sub ShowForm()
        InitForm()
        Me.ShowDialog()
    End Sub

    Public Overridable Function ShowFormOnCellActivation() As Boolean

    End Function

    Public Overridable ReadOnly Property ShowImageSelectorForm() As Boolean
        Get
            Return True
        End Get
    End Property


End Class
