''' <summary>
''' Shows a modal dialog for choosing a whole-number start and end value inside bounds given by the
''' caller, and returns them as a SelectedRange. ShowSelectRange records the bounds, sets the
''' captions, and fills both combo boxes from the range through ControlUtilities. It opens the
''' dialog only if some value was added. OK parses both combo texts and passes them, with the bounds
''' and label captions, to WithinAcceptableRange. Any exception there shows an error and keeps the
''' dialog open. Cancel reports Cancelled with both values zero.
''' </summary>
Public Class FrmSelectRange

    Public Structure SelectedRange
        Public StartValue As Integer
        Public EndValue As Integer
        Public Cancelled As Boolean
    End Structure
    Private m_TypeSelection As SelectedRange
    ''' <summary>
    ''' Bounds passed to ShowSelectRange, kept so OK can check the chosen values against them.
    ''' </summary>
    Private m_InitialValues As SelectedRange

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        m_TypeSelection.Cancelled = True
        m_TypeSelection.StartValue = 0
        m_TypeSelection.EndValue = 0
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            m_TypeSelection.Cancelled = False
            ' CInt throws for text that is not a number, which lands in the Catch below.
            m_TypeSelection.StartValue = CInt(cboBeginValue.Text)
            m_TypeSelection.EndValue = CInt(cboEndValue.Text)

            Unique.Utilities.Numbers.WithinAcceptableRange(m_TypeSelection.StartValue, m_TypeSelection.EndValue, m_InitialValues.StartValue, m_InitialValues.EndValue, Me.lblBeginningValue.Text, Me.lblEndingValue.Text)

            ' Reached only if both conversions and the range check finish without an exception.
            Me.Close()
        Catch ex As Exception
            ' Keeps the original exception as the inner exception, and the form stays open for
            ' correction.
            DisplayMessage.ShowErrorForm(Me, New Exception("Please make sure that the starting and ending values entered are valid numbers within the allowed range", ex), CType(3, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol), "")
        End Try
    End Sub

    Public Function ShowSelectRange(ByVal startValue As Integer, ByVal endValue As Integer, ByVal ownerForm As Form, Optional ByVal formCaption As String = "Select Range", Optional ByVal startValueCaption As String = "Beginning Value", Optional ByVal endValueCaption As String = "Ending Value") As SelectedRange

        ' Clears results from any earlier call on this instance.
        m_TypeSelection = Nothing
        m_InitialValues.StartValue = startValue
        m_InitialValues.EndValue = endValue

        Me.Text = formCaption
        Me.lblBeginningValue.Text = startValueCaption
        Me.lblEndingValue.Text = endValueCaption

        ControlUtilities.ComboBox.AddNumberRange(Me.cboBeginValue, startValue, endValue, 100, 1000, 20000, False)
        ControlUtilities.ComboBox.AddNumberRange(Me.cboEndValue, startValue, endValue, 100, 1000, 20000, False)

        'If we didn't add any values, exit now so the selections made in the parent form will not be cleaned out
        If Me.cboBeginValue.Items.Count = 0 Then
            ' Only the begin list is checked, since both lists are filled with identical
            ' arguments.
            DisplayMessage.ShowMessage("The allowed range does not allow for any selections.", MsgBoxStyle.Information, Nothing)
            m_TypeSelection.Cancelled = True
            ' Returns without showing the dialog, with Cancelled True and both values zero.
            Return m_TypeSelection
        End If

        ' Modal to the caller's form, and returns only after OK or Cancel closes it.
        Me.ShowDialog(ownerForm)
        Return m_TypeSelection

    End Function


End Class
