' Tests FrmConnection against the gateway's shared static settings. ApplyWithOk opens the form,
' records what its three controls showed, sets them and clicks OK. A test can therefore apply
' settings and then apply the recorded ones again to restore them. The "User settings" collection
' keeps these tests from running in parallel with other tests of that collection. Each test calls
' CoreSettingsManager.Initialize first.
Imports System.Windows.Forms

''' <summary>The connection form: what OK keeps and applies to the gateway.</summary>
<Collection("User settings")>
Public Class FrmConnectionTests

    Private Shared Function Find(Of T As Control)(frm As Form, name As String) As T
        ' Controls(name) looks only at the form's top-level controls; a missing name yields
        ' Nothing.
        Return CType(frm.Controls(name), T)
    End Function

    ''' <summary>Sets the form's fields and clicks OK; returns the values the form showed before.</summary>
    Private Shared Function ApplyWithOk(useService As Boolean, address As String, bypassProxy As Boolean) As Tuple(Of Boolean, String, Boolean)
        Using frm As New CAIRS.FrmConnection
            frm.Show()
            ' The values are read after Show, so they are the ones the form loaded from the
            ' settings.
            Dim before = Tuple.Create(Find(Of CheckBox)(frm, "chkUseWebService").Checked, Find(Of TextBox)(frm, "txtServiceAddress").Text, Find(Of CheckBox)(frm, "chkBypassProxy").Checked)
            Find(Of CheckBox)(frm, "chkUseWebService").Checked = useService
            Find(Of TextBox)(frm, "txtServiceAddress").Text = address
            Find(Of CheckBox)(frm, "chkBypassProxy").Checked = bypassProxy
            Find(Of Button)(frm, "btnOK").PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
            Return before
        End Using
    End Function

    <Fact>
    Public Sub OkAppliesTheServiceConnectionToTheGateway()
        CAIRS.UICore.CoreSettingsManager.Initialize()
        ' The address has spaces at both ends, and the assertion below expects it without them, so
        ' OK trims it.
        Dim before = ApplyWithOk(True, " http://127.0.0.1:1492/LORVEBEX/Service.asmx ", True)
        Try
            ' These assertions read the gateway's settings, not the form, so they show what OK
            ' applied.
            Assert.True(Unique.Base.Gateway.Settings.UseWebService)
            Assert.Equal("http://127.0.0.1:1492/LORVEBEX/Service.asmx", Unique.Base.Gateway.Settings.WebServiceURL)
            Assert.True(Unique.Base.Gateway.Settings.BypassSystemProxySettings)
        Finally
            ' OK keeps the settings: the ones the form showed are put back.
            ApplyWithOk(before.Item1, before.Item2, before.Item3)
        End Try
    End Sub

    <Fact>
    Public Sub TheServiceFieldsAreOnlyEditableForTheService()
        CAIRS.UICore.CoreSettingsManager.Initialize()
        Using frm As New CAIRS.FrmConnection
            frm.Show()
            ' Clearing the service check box disables both the address box and the proxy box.
            Find(Of CheckBox)(frm, "chkUseWebService").Checked = False
            Assert.False(Find(Of TextBox)(frm, "txtServiceAddress").Enabled)
            Assert.False(Find(Of CheckBox)(frm, "chkBypassProxy").Enabled)
        End Using
    End Sub

End Class
