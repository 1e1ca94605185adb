''' <summary>
''' Modal dialog that lets the user pick a date, optionally with a time, and reports the choice and
''' whether it was cancelled. A caller uses one of the ShowDateTimePicker overloads. Each overload
''' resets the OK flag and the result, sets the editor's value, mask and minimum date, then blocks
''' on ShowDialog. OK checks the date, sets the flag and stores the value. Closing by any route
''' marks the result cancelled unless OK was clicked first.
''' </summary>
Public Class FrmDatePicker

#Region " Members "
    Private m_TypeSelection As SelectedRange
    Private m_okClicked As Boolean
#End Region
#Region " Instance "

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        Main.PositionToMainForm(Me, True)

        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = My.Resources.Images.cairsdotnet
    End Sub

    Private Sub FrmDatePicker_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' FormClosing runs for OK, Cancel and the window's close box, so Cancelled is set on every
        ' exit path.
        m_TypeSelection.Cancelled = Not m_okClicked
    End Sub


#End Region


#Region " Frame Handlers "

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click

        ' An invalid date leaves the dialog open with m_okClicked still False.
        If Not UltraDateTimeEditor1.IsDateValid Then
            DisplayMessage.Show("Please choose a valid date before proceeding.", "Invalid date", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        ' This must be set before Close, because FormClosing reads it to decide Cancelled.
        m_okClicked = True

        m_TypeSelection.DateTimeSelected = UltraDateTimeEditor1.DateTime


        Me.Close()

    End Sub
    ''' <summary>
    ''' Reads the editor directly, so after a cancel it still returns whatever date is shown.
    ''' </summary>
    Public Function ReturnDatePicked() As Date

        Return UltraDateTimeEditor1.DateTime

    End Function
#End Region

#Region " Functions "


    Public Structure SelectedRange
        Dim DateTimeSelected As DateTime
        Dim Cancelled As Boolean
    End Structure


    Public Function ShowDateTimePicker(Optional ByVal alsoChooseTime As Boolean = False, Optional ByVal minDate As DateTime? = Nothing, Optional ByVal initialDate As DateTime? = Nothing) As SelectedRange

        If minDate IsNot Nothing Then
            ' Without a time, the minimum is cut to midnight; for example, 5 Mar 10:30 becomes 5
            ' Mar 00:00. An initial date of 1 Mar is then raised to 5 Mar 00:00.
            If Not alsoChooseTime Then minDate = minDate.Value.Date
            If Not initialDate Is Nothing Then
                If minDate > initialDate Then initialDate = minDate
            End If
        End If

        m_okClicked = False

        m_TypeSelection = New SelectedRange
        If alsoChooseTime Then
            UltraDateTimeEditor1.DateTime = If(initialDate, DateTime.Now)
            UltraDateTimeEditor1.MaskInput = "{date} {time}"
        Else
            UltraDateTimeEditor1.DateTime = If(initialDate, DateTime.Now).Date
        End If

        If minDate IsNot Nothing Then
            UltraDateTimeEditor1.MinDate = minDate.Value
        Else
            ' With no minimum given, the floor is 1 Jan 2000.
            UltraDateTimeEditor1.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        End If

        Me.ShowDialog()

        Return m_TypeSelection

    End Function


    ''' <summary>
    ''' Unlike the other overload, this one neither truncates minDate nor raises defaultdate to it.
    ''' </summary>
    Public Function ShowDateTimePicker(ByVal defaultdate As Date, Optional ByVal alsoChooseTime As Boolean = False, Optional ByVal minDate As DateTime? = Nothing) As SelectedRange

        m_okClicked = False
        m_TypeSelection = New SelectedRange

        If alsoChooseTime Then
            UltraDateTimeEditor1.DateTime = defaultdate
            UltraDateTimeEditor1.MaskInput = "{date} {time}"
        Else
            UltraDateTimeEditor1.DateTime = defaultdate.Date
        End If

        If minDate IsNot Nothing Then
            UltraDateTimeEditor1.MinDate = minDate.Value
        Else
            UltraDateTimeEditor1.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        End If

        Me.ShowDialog()

        Return m_TypeSelection
    End Function

#End Region

    Public Sub New(ByVal p_Title As String)
        ' Runs the default constructor first, so the designer setup, positioning and icon all
        ' happen before the title is set.
        Me.New()
        Me.Text = p_Title
    End Sub
End Class
