''' <summary>
''' Shows a fixed consent banner and lets a hidden click sequence switch off a stored setting. On
''' load, the click counter resets to zero and the banner text is built paragraph by paragraph into
''' ulWarningMessage. Key presses are passed on to Main.PositionToLeftTop along with the form and
''' event data. Each click on lblNeverShowThisAgain raises the counter. From the fifth click on,
''' My.Settings.ShowDODWarningMessage becomes False and the form background turns white as visible
''' feedback.
''' </summary>
Public Class SystemWarning

    ''' <summary>
    ''' Counts clicks since the form last loaded, so every showing needs five fresh clicks.
    ''' </summary>
    Private m_clickCount As Integer
    Private warningMessage As String

    Private Sub SystemWarning_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Main.PositionToLeftTop(Me, sender, e)
    End Sub

    Private Sub SystemWarning_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_clickCount = 0
        warningMessage = "You are accessing a U.S. Government (USG) Information System (IS) that is provided for USG-authorized use only."
        ' vbNewLine between parts puts each paragraph of the banner on its own line in the
        ' control.
        warningMessage += vbNewLine
        warningMessage += "By using this IS (which includes any device attached to this IS), you consent to the following conditions:"
        warningMessage += vbNewLine
        warningMessage += "-The USG routinely intercepts and monitors communications on this IS for purposes including, but not limited to, penetration testing, COMSEC monitoring, network operations and defense, personnel misconduct (PM), law enforcement (LE), and counterintelligence (CI) investigations."
        warningMessage += vbNewLine
        warningMessage += "-At any time, the USG may inspect and seize data stored on this IS."
        warningMessage += vbNewLine
        warningMessage += "-Communications using, or data stored on, this IS are not private, are subject to routine monitoring, interception, and search, and may be disclosed or used for any USG-authorized purpose."
        warningMessage += vbNewLine
        warningMessage += "-This IS includes security measures (e.g., authentication and access controls) to protect USG interests--not for your personal benefit or privacy."
        warningMessage += vbNewLine
        warningMessage += "-Notwithstanding the above, using this IS does not constitute consent to PM, LE or CI investigative searching or monitoring of the content of privileged communications, or work product, related to personal representation or services by attorneys, psychotherapists, or clergy, and their assistants. Such communications and work product are private and confidential. See User Agreement for details."
        warningMessage += vbNewLine
        warningMessage += "I've read and consent to terms in IS user agreement."

        ulWarningMessage.Text = warningMessage

    End Sub

    Private Sub lblNeverShowThisAgain_Click(sender As Object, e As EventArgs) Handles lblNeverShowThisAgain.Click
        m_clickCount += 1
        ' Using >= means the sixth and later clicks just repeat the same assignments with no
        ' further change.
        If m_clickCount >= 5 Then
            My.Settings.ShowDODWarningMessage = False
            Me.BackColor = Color.White
        End If
    End Sub
End Class
