' Shows the description of each switch in the supplied table, and on Continue looks the chosen
' description up again to store that switch's GUID and type. The caller reads them through the two
' getters, which return default values until a Continue click with a selection has run.
Imports Unique.CAIRS.Common

Public Class FrmSwitchConvert

    Private m_SwitchList As DataTable
    Private m_NewSwitchGuid As Guid
    Private m_NewSwitchType As Unique.DTO.Table.Switch.SwitchType

    Public Sub New(ByVal dt As DataTable)
        InitializeComponent()

        m_SwitchList = dt
        For Each row As DataRow In dt.Rows
            cbxSwitchList.Items.Add(row(Schema.Switch.Fields.Description.ToString))
        Next

    End Sub

    Private Sub btnContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnContinue.Click

        If cbxSwitchList.SelectedItem Is Nothing Then
            MsgBox("You must select a switch that you would like to convert this set to.")
            ' Clearing DialogResult keeps this click from closing the form.
            Me.DialogResult = DialogResult.None
            Return
        End If

        ' Doubling apostrophes keeps the filter valid: a description of Bob's becomes 'Bob''s'.
        Dim rows As DataRow() = m_SwitchList.Select(String.Format("{0}='{1}'", Schema.Switch.Fields.Description.ToString, cbxSwitchList.Text.Trim.Replace("'", "''")))
        ' Only the first match is used, so when descriptions repeat, the earliest row in the table
        ' wins.
        m_NewSwitchGuid = CType(rows(0)(Schema.Switch.Fields.GUID.ToString), System.Guid)
        m_NewSwitchType = CType(rows(0)(Schema.Switch.Fields.Switch_Type.ToString), Unique.DTO.Table.Switch.SwitchType)

    End Sub

    Public Function GetNewSwitchGuid() As Guid

        Return m_NewSwitchGuid

    End Function

    Public Function GetNewSwitchType() As Unique.DTO.Table.Switch.SwitchType

        Return m_NewSwitchType

    End Function

End Class
