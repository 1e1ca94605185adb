' Logs in to a passthrough device before its settings are opened. Clicking OK takes the first
' passthrough device record from the DataSet, puts it in a ModelState with the typed username and
' password, and sends it asynchronously through WinController. AuthResult receives the reply. It
' closes the dialog with an OK result on "success" and otherwise shows a failure message so the
' user can try again.
Imports Unique

Public Class FrmPassthroughDeviceSettingsLogin

    ''' <summary>
    ''' The caller must set this before OK is clicked, because OK_Click reads the first passthrough
    ''' device from it.
    ''' </summary>
    Private p_dataSet As System.Data.DataSet
    Public Property DataSet() As System.Data.DataSet
        Get
            Return p_dataSet
        End Get
        Set(ByVal Value As System.Data.DataSet)
            p_dataSet = Value
        End Set
    End Property

    '-------------------------------------------------------------------------------------------------------------------

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        'Implements the userName and PassWord authentication functionality.
        Me.Cursor = Cursors.WaitCursor
        Dim userName As String = Me.UsernameTextBox.Text
        Dim passWord As String = Me.PasswordTextBox.Text

        ' Hides the failure message from any earlier attempt while the new check runs.
        Me.authLabel.Visible = False

        'T-47160-create a passthrough DTO.
        Dim DtoPassthrough = SwitchAPI.PassthroughDevice.PassthroughDeviceDTO.GetFirst(Me.DataSet)

        ' The ModelState name selects the operation the controller runs; the DTO and credentials
        ' travel in its HashTable under "DTOSingle", "user" and "pass".
        Dim modelState As New Utilities.ModelState("PassthroughDevice.SELECT.CanAuthenticate")

        'End of T-47160 changes.
        modelState.HashTable("DTOSingle") = DtoPassthrough
        modelState.HashTable.Add("user", userName)
        modelState.HashTable.Add("pass", passWord)
        modelState.HashTable("DTOSingle") = DtoPassthrough
        Dim authResultCallBack As New CoreBase.Root.Interfaces.TransferControlAsyncCompleted(AddressOf Me.AuthResult)
        ' Returns without waiting, so the wait cursor stays until AuthResult runs.
        WinController.TransferControlAsync(modelState, authResultCallBack)
    End Sub

    '-------------------------------------------------------------------------------------------------------------------

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Close()
    End Sub

    '-------------------------------------------------------------------------------------------------------------------

    Private Sub AuthResult(ByVal sender As Object, ByVal p_modelState As Utilities.ModelState)
        ' Restores the cursor set in OK_Click, whatever the outcome.
        Me.Cursor = Cursors.Default
        ' A missing "result" key is handled like any value other than "success": the dialog stays
        ' open for a retry.
        If p_modelState.HashTable.ContainsKey("result") Then
            Dim result As String = p_modelState.HashTable("result").ToString
            If result = "success" Then
                ' Tells the code that opened this dialog that login succeeded; Cancel closes
                ' without setting it.
                Me.DialogResult = DialogResult.OK
                Me.Close()
            Else
                Me.authLabel.Text = "Authentication Failure"
                Me.authLabel.Visible = True
            End If
        Else
            Me.authLabel.Text = "Authentication Failure"
            Me.authLabel.Visible = True
        End If
    End Sub
End Class
