' A dialog that lists every association set except the one whose GUID the caller passes in, and
' returns the GUID of the set the user picks. The constructor fills the combo box and a
' name-to-GUID dictionary in the same loop, which lets the chosen display name map back to its
' GUID. SelectedItem stays Guid.Empty unless Select is clicked with an item chosen.
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion
Imports Unique.DTO.Table.TDMToVoipAssociationMain

Public Class FrmAssociationSetSelector

    Private m_AssocGuid As Guid
    Public Sub New(ByVal assGuid As Guid)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_AssocGuid = assGuid
        Me.Icon = My.Resources.Images.cairsdotnet
        Main.PositionToMainForm(Me, True)
        LoadComboBox()
    End Sub

    Friend Property SelectedItem As Guid = Guid.Empty

    Private m_AssocSetToGuidList As New Dictionary(Of String, Guid)

    Private Sub LoadComboBox()
        Dim util = New TdmToCisco()
        For Each DTO As DTOBasic In util.GetAllAssociationSets.AssocMainList
            If DTO.GUID = m_AssocGuid Then Continue For  'Dont put ourself in.
            ' If two sets share a name, the later GUID overwrites the earlier one, and both combo
            ' entries then resolve to the later GUID.
            m_AssocSetToGuidList(DTO.AssociationSet) = DTO.GUID
            cbxAssocSet.Items.Add(DTO.AssociationSet)
        Next

    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(sender As Object, e As EventArgs) Handles btnSelect.Click
        If cbxAssocSet.SelectedIndex > -1 Then
            SelectedItem = m_AssocSetToGuidList(cbxAssocSet.SelectedItem.ToString)
            Me.DialogResult = DialogResult.OK
        Else
            If MessageBox.Show("Please select an Association Set") = DialogResult.OK Then
                Return
            End If
        End If
    End Sub

End Class
