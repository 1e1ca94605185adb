' Data access for switch script releases. The settings give the list and insert-begin action keys
' and the display names; no parent link or sort field is set.
Imports Unique.CAIRS.Common.Schema
Public Class SwitchScriptRelease
    Inherits DAOBase


    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim _settings As New DAOBaseHelper(GetType(Common.Schema.SwitchScriptRelease).Name, DAOBaseHelper.Options.None)
        With _settings
            .SourceSchema = New Common.Schema.SwitchScriptRelease
            .Actions.ListKey = "SwitchScriptRelease.LIST"
            .Actions.InsertBeginKey = "SwitchScriptRelease.INSERT.BEGIN"
            .Displays.InsertUpdate = "SwitchScriptRelease.InsertUpdate"
            .Displays.List = "SwitchScriptRelease.List"
        End With
        Return _settings
    End Function

    ''' <summary>
    ''' The ListForExport key is routed to Do_ListForExport, and every other key goes to the base
    ''' class.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchScriptRelease.LIST.ListForExport"
                Do_ListForExport(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub
    Private Sub Do_ListForExport(ByVal modState As Utilities.ModelState)

    End Sub
End Class
