''' <summary>
''' Asks for the mask FrmTdmToVoipProjectMain puts on the checked numbers: the digits that start
''' each new number and how many trailing digits of the old number follow them.
''' </summary>
Public Class FrmTdmToVoipProjectNumberMask

    ''' <summary>The digits that start each new number.</summary>
    Public ReadOnly Property FrontDigits As Integer
        Get
            Return CInt(numFrontDigits.Value)
        End Get
    End Property

    ''' <summary>How many trailing digits of the old number are kept after the front digits.</summary>
    Public ReadOnly Property BackDigits As Integer
        Get
            Return CInt(numBackDigits.Value)
        End Get
    End Property

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
