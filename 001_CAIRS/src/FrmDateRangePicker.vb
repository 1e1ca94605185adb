''' <summary>
''' Shows a modal dialog for picking a start and end date, optionally with a time, and returns both
''' in a SelectedRange value. Callers create the form, optionally with a title, then call
''' ShowDateTimePicker. That call resets state, fills both editors with the current date or time,
''' sets their minimum date, and waits on ShowDialog. OK checks both editors, stores their values
''' and sets a flag. FormClosing turns that flag into Cancelled, so any close other than a valid OK
''' reports a cancel, including Cancel and the window's close box.
''' </summary>
Public Class FrmDateRangePicker
    Public Structure SelectedRange
        Public StartDateTimeSelected As DateTime
        Public EndDateTimeSelected As DateTime
        Public Cancelled As Boolean
    End Structure
    Private m_TypeSelection As SelectedRange
    Private m_okClicked As Boolean
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Main.PositionToMainForm(Me, True)
        Me.Icon = My.Resources.Images.cairsdotnet

    End Sub

    ''' <summary>
    ''' Runs on every close path, so Cancelled is always the inverse of whether OK completed.
    ''' </summary>
    Private Sub FrmDateRangePicker_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ''  For FormClosing event
        m_TypeSelection.Cancelled = Not m_okClicked
    End Sub

    Private Sub BtnCancel_Click(sender As Object, e As EventArgs) Handles BtnCancel.Click

        Me.Close()

    End Sub

    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click

        ' With an invalid entry the dialog stays open and nothing is stored.
        If Not UltraDateTimeEditor1.IsDateValid OrElse Not UltraDateTimeEditor2.IsDateValid Then
            DisplayMessage.Show("Please choose a valid date before proceeding.", "Invalid date", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If

        'Get start date time
        m_TypeSelection.StartDateTimeSelected = UltraDateTimeEditor1.DateTime

        'Get end date time
        m_TypeSelection.EndDateTimeSelected = UltraDateTimeEditor2.DateTime

        ' Must be set before Close, because Close raises FormClosing, which reads this flag.
        m_okClicked = True

        Close()

    End Sub

    Public Function ShowDateTimePicker(Optional ByVal alsoChooseTime As Boolean = False, Optional ByVal minDate As DateTime? = Nothing) As SelectedRange

        m_okClicked = False

        ' Reset so a reused form instance does not return an earlier selection.
        m_TypeSelection = Nothing

        If alsoChooseTime Then
            UltraDateTimeEditor1.DateTime = DateTime.Now()
            UltraDateTimeEditor1.MaskInput = "{date} {time}"

            UltraDateTimeEditor2.DateTime = DateTime.Now()
            UltraDateTimeEditor2.MaskInput = "{date} {time}"
        Else
            ' The date-only branch seeds midnight today rather than the current time.
            UltraDateTimeEditor1.DateTime = DateTime.Now.Date
            UltraDateTimeEditor2.DateTime = DateTime.Now.Date
        End If

        If minDate.HasValue Then
            UltraDateTimeEditor1.MinDate = minDate.Value
            UltraDateTimeEditor2.MinDate = minDate.Value
        Else
            ' Default lower bound when the caller passes no minimum.
            UltraDateTimeEditor1.MinDate = New Date(2000, 1, 1)
            UltraDateTimeEditor2.MinDate = New Date(2000, 1, 1)
        End If

        ' Blocks until the form closes, so the selection is final when returned.
        Me.ShowDialog()

        Return m_TypeSelection

    End Function

    Public Sub New(ByVal p_Title As String)

        Me.New()

        Me.Text = p_Title

    End Sub

End Class
