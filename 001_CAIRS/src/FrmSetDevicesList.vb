' List screen for manufacture set devices, built on a CAIRS menu form base class and configured by
' the shared Settings helper. Opening a record goes through CreateNewEditForm. It builds a
' FrmConfiguredSetDevice wired to the SetManagement select and update actions, with DeleteFunction
' as the delete delegate. DoAction handles two custom action keys by opening modal import or
' delete dialogs and passes every other key to the base class.
Imports Unique
Imports Unique.Utilities

Public Class FrmSetDevicesList

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        ' Settings is Shared, so it can run inside the base constructor call, before
        ' InitializeComponent.
        MyBase.New(Settings, e)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddCustomActions()

    End Sub

    Public Shared Function Settings() As MenuListHelper

        Dim result As New MenuListHelper
        result.Caption = "Manufacture Set Devices"

        Dim list As New ImageList
        list.TransparentColor = Color.Transparent
        list.Images.Add(My.Resources.Images.Cairs_Update_16)
        result.ImageList = list

        ' The list contents are fetched under the "SetDevice.LIST" action key.
        result.ActionItems.List = New MenuListHelper.MenuActions.ActionItem("SetDevice.LIST", -1, Nothing)

        Return result

    End Function

#Region " Add Custom Actions "


    Public Overrides Sub SetDefaultActions()
        ' zero defaults
    End Sub

    Private Sub AddCustomActions()

    End Sub
#End Region

#Region " Implementation of CAIRSMenuForm "

    Protected Overrides Sub CreateNewRecord()
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain

        ' The insert keys are passed as empty strings. FrmConfiguredSetDevice passes empty insert
        ' keys to its own base anyway.
        Dim form As New FrmConfiguredSetDevice(New FrmGenericEditMain.Callback(AddressOf CallBack), _
                                                    CAIRSMenuForm.CommonFormDisplayOptions.ShowAll, _
                                                    String.Empty, _
                                                    String.Empty, _
                                                    "SetManagement.SELECT", _
                                                    "SetManagement.UPDATE", _
                                                    AddressOf DeleteFunction)

        Return form

    End Function

    Private Function DeleteFunction(ByVal recordGuid As Guid, ByVal owner As Form, ByVal showWarning As Boolean) As Boolean
        Try
            ' businesss logic to delete record
            Dim state As ModelState = New ModelState("SetManagement.DELETE")
            state.HashTable.Add("GUID", recordGuid)
            WinController.TransferControl(state)
            ' ReturnValue is converted to Boolean implicitly. A false result, or an exception
            ' caught below, leaves the function returning its default value, False.
            If state.HashTable.Item("ReturnValue") Then
                ' close form if no problems with trying to delete record
                owner.ParentForm.Close()
                Return True
            End If
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, ex)
        End Try
    End Function

    Public Overrides Sub DoAction(ByVal actionKey As String)

        Select Case actionKey

            ' Only these two literal keys are handled here. Every other key, including the list
            ' action, goes to MyBase.DoAction.
            Case "Import Set Devices"
                DoImport()
            Case "Delete Set Device"
                DoDelete()
            Case Else
                ' none of our custom actions
                MyBase.DoAction(actionKey)

        End Select
    End Sub

    Private Sub DoImport()
        Dim frm As New FrmImportSetDevices
        ' no return value for import
        frm.ShowDialog()
    End Sub
    Private Sub DoDelete()
        Dim frm As New FrmDeleteSetDevices
        ' no return value for delete
        frm.ShowDialog()

    End Sub

#End Region

End Class
