' Hosts a device-pool control for one switch record and forwards the standard data-form calls
' (change check, save, load) to it. LoadData stores the switch GUID that the import handler later
' puts into its request, so a load has to come before an import. The import is raised by the
' control's button event, wired in the constructor. It first lets the parent switch window save
' pending edits, then runs the import action with connection details, hands the same model back to
' the control and shows the message the action returned.
Imports Infragistics.Win

Imports Unique.Utilities
Imports Wizard_Framework.GNWizard
Imports System.Net.Mail
Imports Microsoft.SqlServer.MessageBox


Imports Unique.CAIRS.Common.Helpers.MiscellaneousSelectionForm
Imports Unique.CAIRS.WPF
Imports Unique.CAIRS.WPF.Areas.Switch
Imports Unique.CAIRS.Common.Helpers.Switch.Switch

Partial Public Class FrmDevicePools
    Inherits CAIRSDetailsFormBase
    Implements IStandardDataForm

#Region "Fields"

    Public m_switchGuid As Guid
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        AddHandler cntDevicePool.ImportDevicePoolClicked, AddressOf Me.ImportDevicePoolClicked

        ' Add any initialization after the InitializeComponent() call.

    End Sub

#End Region
#Region " Update Command Handlers "

#End Region


#Region "Update Action-level Command Handlers"
    Private Sub ImportDevicePoolClicked(sender As Object, e As EventArgs)
        Try
            Dim l_formSwitchMain = CType(ParentForm, Frm_SwitchMain)
            ' A False answer from the parent window's save prompt cancels the import before any
            ' request is built.
            If (Not (l_formSwitchMain.PromptSaveBeforeContinue(True))) Then
                Exit Sub
            End If
            Dim m_model = New ModelState("CiscoDevicePool.UPDATE.ImportDevicePools")
            m_model.HashTable("GUID") = m_switchGuid
            Dim connectionDTO As Unique.DTO.Table.SwitchConnection.DTOBasic = l_formSwitchMain.GetFirstConnection()
            If (Not connectionDTO Is Nothing) Then
                Unique.SwitchAPI.Foundation.Switch.ModelHelper.SetSwitchConnectionDTO(m_model, connectionDTO)
            End If
            ' If the connection details are incomplete, the login dialog fills them into the
            ' model, and a False result ends the import.
            If (Not Unique.SwitchAPI.Foundation.Switch.ModelHelper.AreConnectionFieldsFilledOut(connectionDTO)) Then
                If (Not FrmSwitchLogin.ShowLogin(m_model, l_formSwitchMain)) Then
                    Exit Sub
                End If
            End If
            WinController.TransferControlNoUI(m_model)
            ' The control is given the model the import action just ran on, not a freshly loaded
            ' one.
            cntDevicePool.AfterLoadData(m_model)
            ' ReturnMessage must be set by the action; if it is absent, ToString throws and the
            ' Catch shows the error form instead of the success box.
            Dim message = m_model.HashTable("ReturnMessage").ToString()
            DisplayMessage.Show(message, "Import successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ' Any failure in the sequence, including the cast of the parent form, ends up here and
            ' is shown as an error form.
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Sub

#End Region

Public ReadOnly Property HasChanges As Boolean Implements IStandardDataForm.HasChanges
    Get
        ' Without the control there is nothing to track, so no changes are reported; SaveData
        ' likewise reports success in that case.
        If Me.cntDevicePool Is Nothing Then Return False
        Return Me.cntDevicePool.HasChanges
    End Get
End Property

Public Function SaveData() As Boolean Implements IStandardDataForm.SaveData
    If Me.cntDevicePool Is Nothing Then Return True
    Return Me.cntDevicePool.Save()
End Function

Public Function LoadData(recordGuid As Guid) As Boolean Implements IStandardDataForm.LoadData
    m_switchGuid = recordGuid
    Me.cntDevicePool.Load(m_switchGuid)
    Return True
End Function

End Class
