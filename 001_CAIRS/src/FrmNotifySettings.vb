' Loads a set of on/off preferences into twelve check boxes when the form opens, and saves them
' back when OK or Apply is pressed. Both directions go through WinController.TransferControl with
' a ModelState that names the read or write operation. Values travel in the ModelState's HashTable
' as the strings "Checked" or "Unchecked", and isFalse and isChecked convert between those strings
' and check-box states. The explorer bar chooses which of the email, notification or sound panels
' is in front.
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinExplorerBar
Public Class FrmNotifySettings
    ''' <summary>
    ''' Stored settings are loaded before the form is shown, and the email panel starts in front.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckAllCheckBox()
        PanelEmail.BringToFront()
    End Sub

    Private Sub UltraExplorerBar1_ItemClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinExplorerBar.ItemEventArgs) Handles UltraExplorerBar1.ItemClick
        ' Item keys must match these literals exactly; any other key leaves the current panel in
        ' front.
        Select Case e.Item.Key.ToString
            Case "EmailSettings"
                PanelEmail.BringToFront()
            Case "NotificationSettings"
                PanelNotify.BringToFront()
            Case "SoundsSettings"
                PanelSound.BringToFront()
            Case Else

        End Select
    End Sub

    Private Sub ButtonCancel_Click(sender As Object, e As EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK saves and then closes, while Cancel only closes, so edits made since the last Apply are
    ''' discarded.
    ''' </summary>
    Private Sub ButtonOK_Click(sender As Object, e As EventArgs) Handles ButtonOK.Click
        ReadAllCheckBox()
        Me.Close()
    End Sub

    Private Sub ButtonApply_Click(sender As Object, e As EventArgs) Handles ButtonApply.Click
        ReadAllCheckBox()
    End Sub

    ''' <summary>
    ''' A new ModelState is built on each call, so each key is added once and Hashtable.Add never
    ''' meets a duplicate. These keys must match the ones CheckAllCheckBox reads.
    ''' </summary>
    Private Sub ReadAllCheckBox()
        Dim lom As ModelState = New ModelState("UserSettings.INSERT.UserEmailSettingsWrite")
        lom.HashTable.Add("EmailOrderMe", Me.isChecked(ChkBoxEmailOrderMe.Checked))
        lom.HashTable.Add("EmailOrderWC", Me.isChecked(ChkBoxEmailOrderWc.Checked))
        lom.HashTable.Add("EmailTroubleMe", Me.isChecked(ChkBoxEmailTroubleMe.Checked))
        lom.HashTable.Add("EmailTroubleWC", Me.isChecked(ChkBoxEmailTroubleWc.Checked))
        lom.HashTable.Add("NotifyOrderMe", Me.isChecked(ChkBoxNotifyOrderMe.Checked))
        lom.HashTable.Add("NotifyOrderWC", Me.isChecked(ChkBoxNotifyOrderWc.Checked))
        lom.HashTable.Add("NotifyTroubleMe", Me.isChecked(ChkBoxNotifyTroubleMe.Checked))
        lom.HashTable.Add("NotifyTroubleWC", Me.isChecked(ChkBoxNotifyTroubleWc.Checked))
        lom.HashTable.Add("SoundOrderMe", Me.isChecked(ChkBoxSoundOrderMe.Checked))
        lom.HashTable.Add("SoundOrderWC", Me.isChecked(ChkBoxSoundOrderWc.Checked))
        lom.HashTable.Add("SoundTroubleMe", Me.isChecked(ChkBoxSoundTroubleMe.Checked))
        lom.HashTable.Add("SoundTroubleWC", Me.isChecked(ChkBoxSoundTroubleWc.Checked))
        WinController.TransferControl(lom)
    End Sub

    Private Sub CheckAllCheckBox()
        ' TransferControl must leave all twelve keys in the HashTable, because each one is read
        ' and converted with ToString.
        Dim lom As ModelState = New ModelState("UserSettings.SELECT.UserEmailSettingsRead")
        WinController.TransferControl(lom)
        ChkBoxEmailOrderMe.Checked = Me.isFalse(lom.HashTable.Item("EmailOrderMe").ToString)
        ChkBoxEmailOrderWc.Checked = Me.isFalse(lom.HashTable.Item("EmailOrderWC").ToString)
        ChkBoxEmailTroubleMe.Checked = Me.isFalse(lom.HashTable.Item("EmailTroubleMe").ToString)
        ChkBoxEmailTroubleWc.Checked = Me.isFalse(lom.HashTable.Item("EmailTroubleWC").ToString)
        ChkBoxNotifyOrderMe.Checked = Me.isFalse(lom.HashTable.Item("NotifyOrderMe").ToString)
        ChkBoxNotifyOrderWc.Checked = Me.isFalse(lom.HashTable.Item("NotifyOrderWC").ToString)
        ChkBoxNotifyTroubleMe.Checked = Me.isFalse(lom.HashTable.Item("NotifyTroubleMe").ToString)
        ChkBoxNotifyTroubleWc.Checked = Me.isFalse(lom.HashTable.Item("NotifyTroubleWC").ToString)
        ChkBoxSoundOrderMe.Checked = Me.isFalse(lom.HashTable.Item("SoundOrderMe").ToString)
        ChkBoxSoundOrderWc.Checked = Me.isFalse(lom.HashTable.Item("SoundOrderWC").ToString)
        ChkBoxSoundTroubleMe.Checked = Me.isFalse(lom.HashTable.Item("SoundTroubleMe").ToString)
        ChkBoxSoundTroubleWc.Checked = Me.isFalse(lom.HashTable.Item("SoundTroubleWC").ToString)
    End Sub

    ''' <summary>
    ''' Only the exact, case-sensitive string "Unchecked" gives False, so "Checked" gives True and
    ''' so does "unchecked".
    ''' </summary>
    Private Function isFalse(p_valStr As String) As Boolean
        If (p_valStr.Equals("Unchecked")) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' This is the inverse of isFalse, so a value written by Apply reads back as the same check-box
    ''' state.
    ''' </summary>
    Private Function isChecked(p_checked As Boolean) As String
        If p_checked Then Return "Checked"
        Return "Unchecked"
    End Function
End Class
