Imports Unique.Framework.Billing.Dynamic.Model
Public Class FrmPromptForData
    Private Helper As CustomReportModelStateHelper

    ''' <summary>
    ''' p_helper must not be Nothing, because its DsPrompt is bound to the grid straight away.
    ''' </summary>
    Public Sub New(ByVal p_helper As CustomReportModelStateHelper)

        ' This call is required by the designer.
        InitializeComponent()

        Me.Helper = p_helper
        Me.grdData.InitControl(Helper.DsPrompt, True, 0, True)
    End Sub


    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
        'none else to validate
        Me.Close()
    End Sub
End Class
