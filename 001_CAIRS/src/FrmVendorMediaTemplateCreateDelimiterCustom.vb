' Defines a custom delimiter by name and character, keeping a character box and its numeric code
' box in step. ShowAddDelimiter begins an insert model through WinController, shows the form
' modally and disposes the model once the dialog closes. The two TextChanged handlers write to
' each other's box through UpdateTextIfDifferent, and m_delimiterValue keeps the latest character
' text. btnOK writes the name and that value into the model's DataSet and sends the insert.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.Utilities

Public Class FrmVendorMediaTemplateCreateDelimiterCustom

#Region "|  Member Variables  |"
    Private m_modelInsert As ModelState
    Private m_delimiterValue As String
    ''' <summary>
    ''' True only while UpdateTextIfDifferent writes a box; both TextChanged handlers return early
    ''' while it is set, so a change made in code does not bounce back into the box that started it.
    ''' </summary>
    Private m_inUpdate As Boolean 'Work around to control non-optimal event cycling
#End Region

    Private m_action As Unique.CAIRS.Common.Actions.VendorMediaImportDelimeter

    Public Function ShowAddDelimiter(ownerForm As Form) As DialogResult

        Try
            m_action = New Unique.CAIRS.Common.Actions.VendorMediaImportDelimeter

            m_modelInsert = New ModelState(m_action.InsertBeginKey)

            ' If the begin-insert transfer fails, the form is never shown and Cancel is returned;
            ' the Finally block still disposes the model.
            If Not WinController.TransferControl(m_modelInsert, ownerForm, True) Then
                Return DialogResult.Cancel
            End If

            Return Me.ShowDialog(ownerForm)

        Finally
            ' Runs after ShowDialog returns, so the model stays alive for the whole time btnOK can
            ' use it.
            If m_modelInsert IsNot Nothing Then
                m_modelInsert.Dispose()
            End If

            m_modelInsert = Nothing
        End Try
    End Function

    Private Sub txtText_TextChanged(sender As Object, e As System.EventArgs) Handles txtText.TextChanged
        Dim textValue As String = txtText.Text
        Try
            If m_inUpdate Then Exit Sub

            m_delimiterValue = textValue

            If textValue = String.Empty Then
                UpdateTextIfDifferent(txtAsciiValue, textValue)
            Else
                ' AscW reads only the first character, so typing "ab" shows 97 in the code box
                ' while m_delimiterValue keeps "ab".
                UpdateTextIfDifferent(txtAsciiValue, AscW(textValue).ToString)
            End If

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

    Private Sub txtAsciiValue_TextChanged(sender As Object, e As System.EventArgs) Handles txtAsciiValue.TextChanged
        Dim asciiValue As String
        Try
            If m_inUpdate Then Exit Sub
            asciiValue = txtAsciiValue.Text
            If asciiValue = String.Empty Then
                UpdateTextIfDifferent(txtText, asciiValue)
            Else
                ' A code of 9 becomes a tab character; text that CInt or ChrW rejects throws, and
                ' the Catch clears the character box, which also clears m_delimiterValue.
                UpdateTextIfDifferent(txtText, ChrW(CInt(asciiValue)))
            End If

        Catch ex As Exception
            UpdateTextIfDifferent(txtText, String.Empty)
        End Try
    End Sub

    Private Sub UpdateTextIfDifferent(txtControl As Control, newValue As String)
        Try
            m_inUpdate = True
            If txtControl.Text <> newValue Then
                ' Set here because txtText's own handler exits early while m_inUpdate is True and
                ' would not record the value.
                If txtControl Is txtText Then
                    m_delimiterValue = newValue
                End If
                txtControl.Text = newValue
            End If
        Finally
            m_inUpdate = False
        End Try
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim delimiterName As String
        Dim delimiterValue As String

        ' Stays Nothing unless the form was opened through ShowAddDelimiter.
        If m_modelInsert Is Nothing Then
            DisplayMessage.ShowMessage("Form not initialized properly.  Internal error.", MsgBoxStyle.Exclamation, Nothing)
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If

        Try
            delimiterName = txtDelimiterName.Text.Trim
            delimiterValue = m_delimiterValue
            If delimiterName = String.Empty Then
                DisplayMessage.ShowMessage("Please enter a delimiter name before proceeding.", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            If delimiterValue = String.Empty Then
                DisplayMessage.ShowMessage("Please enter a delimiter value before proceeding.", MsgBoxStyle.Information, Nothing)
                Exit Sub
            End If

            Dim ds As DataSet = DirectCast(m_modelInsert.HashTable("DataSet"), DataSet)
            Dim dt As DataTable = ds.Tables(0)
            Dim dr As DataRow

            ' Reuses the first row when the begin-insert returned one; otherwise a new row gets a
            ' fresh GUID.
            If ADOMod.IsDataTableWithRows(dt) Then
                dr = dt.Rows(0)
            Else
                dr = dt.NewRow()
                dr.Item(m_action.DisplayInsertUpdate.SchemaRef.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportDelimeter.Fields.GUID, False)) = Guid.NewGuid()
            End If

            dr.Item(m_action.DisplayInsertUpdate.SchemaRef.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportDelimeter.Fields.Delimiter_Name, False)) = delimiterName
            dr.Item(m_action.DisplayInsertUpdate.SchemaRef.Fn(Unique.CAIRS.Common.Schema.VendorMediaImportDelimeter.Fields.Value, False)) = delimiterValue

            ' Only a newly created row is Detached and must be added; an existing row is edited in
            ' place.
            If dr.RowState = DataRowState.Detached Then
                dt.Rows.Add(dr)
            End If

            ' The same model is resent under the insert key, so the filled DataSet travels with
            ' it.
            m_modelInsert.ActionKey = m_action.InsertKey
            WinController.TransferControl(m_modelInsert)
            Me.DialogResult = Windows.Forms.DialogResult.OK

        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub
End Class
